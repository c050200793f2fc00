<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.btnFull = New System.Windows.Forms.Button()
        Me.chkRunNotepad = New System.Windows.Forms.CheckBox()
        Me.chkExplorer = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkNetstat = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Georgia", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.Location = New System.Drawing.Point(81, 3)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(131, 23)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "CreateSpecs"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label1.Location = New System.Drawing.Point(80, 221)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Created by Jordan Avery"
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.Location = New System.Drawing.Point(209, 11)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(49, 13)
        Me.lblVer.TabIndex = 2
        Me.lblVer.Text = "v 1.0.3.0"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(12, 47)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(269, 20)
        Me.txtFolder.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Save Folder"
        '
        'btnAbout
        '
        Me.btnAbout.Location = New System.Drawing.Point(206, 73)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(75, 26)
        Me.btnAbout.TabIndex = 5
        Me.btnAbout.Text = "About"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'btnFull
        '
        Me.btnFull.Location = New System.Drawing.Point(12, 73)
        Me.btnFull.Name = "btnFull"
        Me.btnFull.Size = New System.Drawing.Size(188, 26)
        Me.btnFull.TabIndex = 6
        Me.btnFull.Text = "Obtain Specifications"
        Me.btnFull.UseVisualStyleBackColor = True
        '
        'chkRunNotepad
        '
        Me.chkRunNotepad.AutoSize = True
        Me.chkRunNotepad.Location = New System.Drawing.Point(14, 110)
        Me.chkRunNotepad.Name = "chkRunNotepad"
        Me.chkRunNotepad.Size = New System.Drawing.Size(226, 17)
        Me.chkRunNotepad.TabIndex = 7
        Me.chkRunNotepad.Text = "Open the log in Notepad after completion?"
        Me.chkRunNotepad.UseVisualStyleBackColor = True
        '
        'chkExplorer
        '
        Me.chkExplorer.AutoSize = True
        Me.chkExplorer.Checked = True
        Me.chkExplorer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExplorer.Location = New System.Drawing.Point(14, 133)
        Me.chkExplorer.Name = "chkExplorer"
        Me.chkExplorer.Size = New System.Drawing.Size(246, 17)
        Me.chkExplorer.TabIndex = 8
        Me.chkExplorer.Text = "Browse to the file in Explorer upon completion?"
        Me.chkExplorer.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.DimGray
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(12, 187)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(269, 28)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = "Status: Ready"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkNetstat
        '
        Me.chkNetstat.AutoSize = True
        Me.chkNetstat.Checked = True
        Me.chkNetstat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNetstat.Location = New System.Drawing.Point(14, 156)
        Me.chkNetstat.Name = "chkNetstat"
        Me.chkNetstat.Size = New System.Drawing.Size(164, 17)
        Me.chkNetstat.TabIndex = 10
        Me.chkNetstat.Text = "Run a NetStat? (Slow on XP)"
        Me.chkNetstat.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 237)
        Me.Controls.Add(Me.chkNetstat)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.chkExplorer)
        Me.Controls.Add(Me.chkRunNotepad)
        Me.Controls.Add(Me.btnFull)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Name = "frmMain"
        Me.Text = "Create System Specifications"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnFull As System.Windows.Forms.Button
    Friend WithEvents chkRunNotepad As System.Windows.Forms.CheckBox
    Friend WithEvents chkExplorer As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkNetstat As System.Windows.Forms.CheckBox

End Class
