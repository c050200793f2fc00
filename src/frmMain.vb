''' <summary>
''' Collects Windows diagnostics into a dated text log by running a long, fixed sequence of console
''' commands whose output is redirected into one file. The full-run handler checks the chosen
''' folder, builds the log path from today's date and calls CreateSpecsCmd. CreateSpecsCmd issues
''' each command through SendCMD, which runs cmd.exe hidden and waits for it to finish, so sections
''' reach the log in call order. The status label is updated between sections. Afterwards, if the
''' log exists, Explorer or Notepad may be opened on the result, and the two checkbox handlers keep
''' at most one of those options ticked.
''' </summary>
Public Class frmMain

    Private Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Long)


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Hands the address to the shell, so the user's default handler for it opens it.
        System.Diagnostics.Process.Start("www.specstool.example")
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub lblVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVer.Click

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults the target save folder to the folder the executable was started from.
        txtFolder.Text = Application.StartupPath
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click

        ' Uses the form's default instance and shows it without blocking, so the main form stays
        ' usable while it is open.
        frmAbout.Visible = True
    End Sub

    Private Sub txtFolder_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles txtFolder.MaskInputRejected

    End Sub

    Private Sub btnFull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFull.Click

        lblStatus.Text = "Status: Starting..."

        ' From here on any runtime error resumes at the next statement, so failures inside the
        ' command run are not reported directly; the later existence check on the log file is what
        ' tells the user something went wrong.
        On Error Resume Next

        ' Dir with vbDirectory returns an empty string when no folder matches the typed path, and
        ' that stops the run before any command is issued.
        If Dir(txtFolder.Text, vbDirectory) = "" Then
            MsgBox("Folder cannot be found and may be invalid.  Please recheck the target save folder and try again.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If


        Dim tarFName As String = ""
        Dim fileDate As String = ""
        Dim stopLoop As Integer

        ' CStr(Today) gives the date in the current culture's short format, and the loop copies it
        ' character by character. Each slash or backslash becomes a hyphen because those
        ' characters cannot appear in a file name, so a format like M/d/yyyy yields M-d-yyyy.
        stopLoop = Len(CStr(Today))
        For n = 1 To stopLoop

            If Mid(Today, n, 1) = "/" Or Mid(Today, n, 1) = "\" Then
                fileDate = fileDate + "-"
            Else
                fileDate = fileDate + Mid(Today, n, 1)
            End If
        Next

        ' One log per day: a second run on the same day writes to the same name, and because
        ' CreateSpecsCmd's first write truncates, the earlier log is replaced.
        tarFName = txtFolder.Text + "\" + "SystemSpecs-" + fileDate + ".log"

        lblStatus.Text = "Status: Processing..."
        ' Refresh is needed because the command run that follows blocks the UI thread, so the
        ' label would otherwise not repaint until the whole run ended.
        lblStatus.Refresh()
        CreateSpecsCmd(tarFName)
        ' Dir with FileAttribute.Normal returns the file name only if the log was actually
        ' created, which is the only success test after the command run.
        If (Dir(tarFName, FileAttribute.Normal) <> "") Then
            If chkExplorer.Checked Then
                lblStatus.Text = "Status: Launching Explorer..."
                SendExplorer(txtFolder.Text)
            End If
            If chkRunNotepad.Checked Then
                lblStatus.Text = "Status: Launching Notepad..."
                SendNotepad(tarFName)
            End If
        Else
            MsgBox("Error, the log could not be found.  Was the folder set to a non-hiddend drive?  Maybe try a short path location (C:\Temp for example).  The log was expected at " + tarFName, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error")
            lblStatus.Text = "Status: Error, Log Missing."
        End If

    End Sub

    Private Sub btnQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Dir(txtFolder.Text, vbDirectory) = "" Then
            MsgBox("Folder cannot be found and may be invalid.  Please recheck the target save folder and try again.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
    End Sub

    Public Sub CreateSpecsCmd(ByVal tarFName As String)

        ' The first write passes Append as False, so the shell uses > and starts a fresh file.
        ' Every later call appends with >>.
        SendCMD("ECHO ----------------------------------------------------------------------------", tarFName, False)

        SendCMD("ECHO [                  AdvancedCreateSpecs.bat - Version 1.3.0                ]", tarFName, True)
        SendCMD("ECHO ----------------------------------------------------------------------------", tarFName, True)
        SendCMD("ECHO [Please Wait... this will take a few minutes                              ]", tarFName, True)
        SendCMD("ECHO ----------------------------------------------------------------------------", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------", tarFName, True)
        SendCMD("Echo [ Creating Log...                                          ] ", tarFName, True)
        ' Each section sets the status text and forces a repaint before its slow commands, because
        ' SendCMD blocks the UI thread until each command ends.
        lblStatus.Text = "Status: Creating Log"
        lblStatus.Refresh()
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        SendCMD("Echo [ Checking Date and Time ...                               ] ", tarFName, True)
        lblStatus.Text = "Status: Date and Time"
        lblStatus.Refresh()
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("Date /T  ", tarFName, True)
        SendCMD("Time /T ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: EnvironmentVars, Processors, Paths"
        lblStatus.Refresh()
        SendCMD("Echo [ Checking Enviroment Variables                            ]", tarFName, True)
        SendCMD("Echo [ Including processor type and paths                       ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' The %name% variables are expanded by the cmd.exe process that runs the command, so the
        ' log shows that process's environment.
        SendCMD("ECHO Computer Name: %ComputerName% ", tarFName, True)
        SendCMD("ECHO Program Files: %ProgramFiles% ", tarFName, True)
        SendCMD("ECHO # Processors : %number_of_Processors% ", tarFName, True)
        SendCMD("ECHO Architecture : %processor_architecture% ", tarFName, True)
        SendCMD("ECHO OS Type      : %OS% ", tarFName, True)
        SendCMD("ECHO Profile      : %UserProfile% ", tarFName, True)
        SendCMD("ECHO TEMP Location: %temp% ", tarFName, True)
        SendCMD("ECHO TMP Location : %tmp% ", tarFName, True)
        SendCMD("ECHO Paths        : %path% ", tarFName, True)
        SendCMD("ECHO Root Drive   : %systemdrive%  ", tarFName, True)
        SendCMD("ECHO Programs     : %programfiles%  ", tarFName, True)

        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Permissions on My Documents"
        lblStatus.Refresh()
        SendCMD("Echo [ Permissions on Root My Documents                         ]", tarFName, True)
        SendCMD("Echo [ This is important to check permissions for Toolbar.SML   ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        SendCMD("ECHO My Documents Location: %HOMEDRIVE%%HOMEPATH%\My Documents ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("ECHO Looking for toolbar files...  ", tarFName, True)
        SendCMD("DIR ""%HOMEDRIVE%%HOMEPATH%\My Documents\SMART Notebook""", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        ' Cacls prints the access control list of the user's documents folder. The folder path is
        ' quoted because it contains spaces.
        SendCMD("Cacls ""%HOMEDRIVE%%HOMEPATH%\My Documents""", tarFName, True)
        SendCMD("ECHO User: %USERDOMAIN%\%username% ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Network Card and Related"
        lblStatus.Refresh()
        SendCMD("Echo [ Checking Network Card Info                               ] ", tarFName, True)
        SendCMD("ECHO [ This is helpful for Sync and Response                    ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' Records the full adapter configuration, including addresses, DNS servers and gateways.
        SendCMD("ipconfig /all ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Ping & Trace Route for Internet"
        lblStatus.Refresh()
        SendCMD("Echo [ Checking Network Ping/Tracert to Public Internet         ] ", tarFName, True)
        SendCMD("ECHO [ Useful for Gateway or Network Provider Problems          ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' The ping output shows name resolution and reachability of a public host. Tracert then
        ' lists each hop, which can take a long time when hops do not answer.
        SendCMD("ping www.smarttech.com ", tarFName, True)
        SendCMD("tracert www.smarttech.com", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Hosts File Printout"
        lblStatus.Refresh()
        SendCMD("Echo [ Checking Hosts File...                                   ] ", tarFName, True)
        SendCMD("ECHO [ Invalid local host affects Sync,Response,Bridgit...      ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' Prints the hosts file from a fixed C:\Windows path rather than one built from an
        ' environment variable.
        SendCMD("Type C:\Windows\System32\drivers\etc\Hosts ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Printing  Running Tasks (Conflicts)"
        lblStatus.Refresh()
        SendCMD("Echo [ Running 'TaskList' to check for conflicts                ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("TaskList ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Printing Services"
        lblStatus.Refresh()
        SendCMD("Echo [ Running 'TaskList /svc' to check for services used       ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("TaskList /svc ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Running SystemInfo"
        lblStatus.Refresh()
        SendCMD("Echo [ Checking 'SystemInfo' for compatibility                  ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("SystemInfo ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "SMART Temp Folders & Owners"
        lblStatus.Refresh()
        SendCMD("Echo [ Display SMART Temp Folders and Ownership                 ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("Echo [ Checking User temp folder:                               ] ", tarFName, True)
        ' The /a switch includes hidden and system entries, /s recurses into subfolders and /q
        ' adds the owner of each file.
        SendCMD("DIR ""%TMP%\SMART Technologies"" /a/s/q", tarFName, True)
        SendCMD("Echo [ Checking Windows temp folder:                            ] ", tarFName, True)
        SendCMD("DIR ""C:\Windows\TEMP\SMART Technologies"" /a/s/q ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: WMMIC Product List (Conflicts)"
        lblStatus.Refresh()
        SendCMD("Echo [ Running 'WMIC Product List' to check for conflicts       ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' wmic writes its own results into the log through /append, so its console output is sent
        ' to nul. Redirecting it to the log as well would try to write the same file twice.
        SendCMD("wmic /append:" + """" + tarFName + """" + " product list brief", "nul", True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        ' Runs only when the user ticks the netstat option. The -b switch adds the executable that
        ' owns each connection.
        If chkNetstat.Checked Then

            lblStatus.Text = "Status: Netstat (Hogged Ports)"
            lblStatus.Refresh()
            SendCMD("Echo [ Checking 'Netstat -a -b' (TCP Ports)                     ]", tarFName, True)
            SendCMD("Echo [ Notebook/Drivers/Response uses TCP 12345 and 23456       ]", tarFName, True)
            SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
            SendCMD("Netstat -a -b ", tarFName, True)

        End If

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Net Start (Rogue Processes)"
        lblStatus.Refresh()
        SendCMD("Echo [ Checking 'Net Start'                                     ] ", tarFName, True)
        SendCMD("Echo [ Looking for all running processes - rogue process?       ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("net start  ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Event Viewer Logs (Last 50 items)"
        lblStatus.Refresh()
        SendCMD("Echo [ Adding Event Viewer Logs (last 50 items)                 ]", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' Makes cscript the default Windows Script Host and saves that setting (//s), so the
        ' script-based eventquery commands below write to the console and their output can be
        ' redirected into the log.
        SendCMD("cscript //h:cscript //s //nologo ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("ECHO [ ... System logs                                          ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' Lists the newest 50 records of the named event log in verbose list form. The same
        ' command is repeated for the application and security logs.
        SendCMD("eventquery /l system /r 50 /fo list /v ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("ECHO [ ... Application logs                                     ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("eventquery /l application /r 50 /fo list /v ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("ECHO [ ... Security logs                                        ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        SendCMD("eventquery /l security /r 50 /fo list /v ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Checking SMART Folders"
        lblStatus.Refresh()
        SendCMD("ECHO [ Folder Printouts                                         ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        SendCMD("tree ""C:\Program Files\Common Files\SMART Technologies""", tarFName, True) 'Sets FileList as a tree structure
        SendCMD("dir /a/s ""C:\Program Files\Common Files\SMART Technologies""", tarFName, True)
        SendCMD("tree ""C:\Program Files\SMART Technologies""", tarFName, True)
        SendCMD("dir /a/s ""C:\Program Files\SMART Technologies""", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        lblStatus.Text = "Status: Checking DLLs (Old, Missing)"
        lblStatus.Refresh()
        SendCMD("ECHO [ Shared DLL Files                                         ] ", tarFName, True)
        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
        ' Lists the shared-DLL reference counts kept under this registry key, where each value
        ' name is a DLL path.
        SendCMD("reg query HKLM\Software\Microsoft\Windows\CurrentVersion\SharedDlls ", tarFName, True)
        SendCMD("ECHO . ", tarFName, True)


        lblStatus.Text = "Checking for SMART Error Logs"
        lblStatus.Refresh()

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)

        SendCMD("Echo [ Done                                                     ] ", tarFName, True)

        SendCMD("Echo ------------------------------------------------------------ ", tarFName, True)
    End Sub

    ''' <summary>
    ''' Runs one console command with its output added to tarFName and returns only when the command
    ''' has finished. Append False truncates the file (&gt;), while True appends (&gt;&gt;). Callers
    ''' must pass complete cmd syntax, because the text is not escaped.
    ''' </summary>
    Public Sub SendCMD(ByVal tarCMD As String, ByVal tarFName As String, ByVal Append As Boolean)

        Dim cmdRun As String

        If Append = False Then
            ' The whole command is wrapped in one outer pair of quotes, which cmd /c strips,
            ' leaving the inner quotes around the file path. For example, TaskList with
            ' C:\Temp\x.log and Append True becomes cmd.exe /a /c ""TaskList >> "C:\Temp\x.log"".
            cmdRun = """" + tarCMD + " > " + """" + tarFName + """" + """"
        Else
            cmdRun = """" + tarCMD + " >> " + """" + tarFName + """" + """"
        End If

        ' The /a switch makes cmd write ANSI text. Wait=True with a timeout of -1 waits without
        ' limit, which keeps the log sections in order but freezes the form until each command
        ' ends.
        Shell("cmd.exe /a /c " + cmdRun, AppWinStyle.Hide, True, -1)

    End Sub

    ''' <summary>
    ''' Opens the finished log in Notepad through a hidden cmd.exe. It does not wait, so the button
    ''' handler returns right away.
    ''' </summary>
    Public Sub SendNotepad(ByVal tarFName As String)

        Dim cmdRun As String

        cmdRun = """" + "Notepad " + """" + tarFName + """" + """"

        ' Wait=False returns as soon as cmd.exe starts. The hidden style applies to that cmd.exe
        ' window.
        Shell("cmd.exe /a /c " + cmdRun, AppWinStyle.Hide, False, -1)

    End Sub

    ''' <summary>
    ''' Opens the save folder in Explorer using the same quoting pattern as SendNotepad, again
    ''' without waiting.
    ''' </summary>
    Public Sub SendExplorer(ByVal tarFolder As String)

        Dim cmdRun As String

        cmdRun = """" + "Explorer " + """" + tarFolder + """" + """"

        Shell("cmd.exe /a /c " + cmdRun, AppWinStyle.Hide, False, -1)

    End Sub

    Private Sub chkRunNotepad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRunNotepad.CheckedChanged

        ' The Notepad and Explorer options are mutually exclusive: ticking Notepad unticks
        ' Explorer. That change raises Explorer's handler, which then finds the condition false,
        ' so there is no loop.
        If (chkExplorer.Checked = True) And (chkRunNotepad.Checked = True) Then
            chkExplorer.Checked = False
        End If

    End Sub

    Private Sub chkExplorer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExplorer.CheckedChanged

        ' Mirror of the Notepad handler: ticking Explorer clears Notepad, so a full run opens at
        ' most one of the two programs.
        If (chkExplorer.Checked = True) And (chkRunNotepad.Checked = True) Then
            chkRunNotepad.Checked = False
        End If

    End Sub
End Class
