''' <summary>
''' Drives the real forms through the program's own start: My.MyApplication creates the main
''' window, and the tests click its controls. Run with stubs/ first on PATH and MONO_IOMAP=all.
''' </summary>
Public Class FormTests

    ' Creates the main window as My.MyApplication.OnCreateMainForm does at start, and shows it.
    Private Shared Function StartMainForm() As Form
        ' Reflection is needed because the application class is not public; an instance created
        ' with nonPublic set to True gets the same start-up object the program would build.
        Dim appType As Type = GetType(CreateSpecs.frmMain).Assembly.GetType("CreateSpecs.My.MyApplication")
        Dim app As Object = Activator.CreateInstance(appType, True)
        ' Invoking OnCreateMainForm fills MainForm, so it must run before the property is read on
        ' the next line.
        appType.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim form As Form = CType(appType.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(app), Form)
        form.Show()
        ' Pumps pending window messages so that whatever showing the form queued has run before
        ' the tests read any control.
        Application.DoEvents()
        Return form
    End Function

    Private Shared Sub Click(ByVal form As Form, ByVal name As String)
        ' Controls(name) searches only the form's direct children, so a button inside a panel
        ' would come back as Nothing and the cast would fail.
        CType(form.Controls(name), Button).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub MainWindowOpensWithTheProgramFolder()
        Dim form As Form = StartMainForm()
        Try
            Assert.IsType(Of CreateSpecs.frmMain)(form)
            Assert.Equal("Create System Specifications", form.Text)
            Assert.Equal(Application.StartupPath, form.Controls("txtFolder").Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionClosesOnOkAndOpensAgain()
        Dim form As Form = StartMainForm()
        Try
            Click(form, "btnAbout")
            ' OpenForms indexed by name returns Nothing when no open form has that name, which the
            ' check after OK relies on.
            Dim about As Form = Application.OpenForms("frmAbout")
            Assert.True(about.Visible)
            Assert.Contains("CreateSpecs", about.Controls("lblInfo").Text)
            Assert.Contains("1.0.3.0", about.Controls("lblInfo").Text)
            Click(about, "btnOK")
            Assert.Null(Application.OpenForms("frmAbout"))
            Click(form, "btnAbout")
            Assert.True(Application.OpenForms("frmAbout").Visible)
            Application.OpenForms("frmAbout").Close()
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ObtainSpecificationsWritesTheDatedLogAndReplacesItOnTheSameDay()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        ' Set before the window starts so the run that writes the log inherits this computer name.
        Environment.SetEnvironmentVariable("COMPUTERNAME", "spec-test-box")
        Dim form As Form = StartMainForm()
        Try
            form.Controls("txtFolder").Text = folder
            CType(form.Controls("chkNetstat"), CheckBox).Checked = False
            Click(form, "btnFull")

            ' The expected name rebuilds the current-culture short date with slashes turned into
            ' dashes, so the date part follows the machine's culture.
            Dim logFile As String = Path.Combine(folder, "SystemSpecs-" + CStr(Today).Replace("/", "-") + ".log")
            Dim lines As String() = File.ReadAllLines(logFile)
            Assert.StartsWith("-----", lines(0))
            Assert.Contains("AdvancedCreateSpecs.bat", lines(1))
            Assert.StartsWith("[ Done", lines(lines.Length - 2))
            Assert.StartsWith("-----", lines(lines.Length - 1))
            Assert.Contains(lines, Function(l) l.StartsWith("Computer Name: spec-test-box"))
            Assert.DoesNotContain(lines, Function(l) l.Contains("Netstat -a -b"))

            CType(form.Controls("chkNetstat"), CheckBox).Checked = True
            Click(form, "btnFull")
            lines = File.ReadAllLines(logFile)
            Assert.Contains(lines, Function(l) l.Contains("Netstat -a -b"))
            ' A second run on the same day uses the same file name, and exactly one header line
            ' shows that the file was replaced rather than appended to.
            Assert.Single(lines, Function(l) l.Contains("AdvancedCreateSpecs.bat"))
        Finally
            form.Close()
            ' The window is closed before the folder is deleted, and deletion is recursive so the
            ' log goes with it even when an assertion fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub NotepadAndExplorerClearEachOther()
        Dim form As Form = StartMainForm()
        Try
            Dim notepad As CheckBox = CType(form.Controls("chkRunNotepad"), CheckBox)
            Dim explorer As CheckBox = CType(form.Controls("chkExplorer"), CheckBox)
            notepad.Checked = True
            ' Setting Checked raises the change handler at once, so no message pumping is needed
            ' before this check.
            Assert.False(explorer.Checked)
            explorer.Checked = True
            Assert.False(notepad.Checked)
        Finally
            form.Close()
        End Try
    End Sub
End Class
