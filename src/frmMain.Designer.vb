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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdRun = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.fraRstLib = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TopicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ZalraVikWebSiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutInstallAidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.txtRstLib = New System.Windows.Forms.TextBox
        Me.optGeneric = New System.Windows.Forms.RadioButton
        Me.optTransmitOnly = New System.Windows.Forms.RadioButton
        Me.optCustom = New System.Windows.Forms.RadioButton
        Me.txtSavfLib = New System.Windows.Forms.TextBox
        Me.txtSavf = New System.Windows.Forms.TextBox
        Me.chkEncrypt = New System.Windows.Forms.CheckBox
        Me.txtPort = New System.Windows.Forms.NumericUpDown
        Me.txtHostName = New System.Windows.Forms.TextBox
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraRstLib.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.txtPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdBrowse)
        Me.GroupBox1.Controls.Add(Me.txtFile)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(348, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Save File to Install"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(260, 22)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(69, 25)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkEncrypt)
        Me.GroupBox2.Controls.Add(Me.txtPort)
        Me.GroupBox2.Controls.Add(Me.txtHostName)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 115)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(348, 119)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "iSeries Connection"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Port"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Host name"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtSavfLib)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtSavf)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 259)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(347, 103)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Target"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Library"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Save file"
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(397, 52)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(74, 25)
        Me.cmdRun.TabIndex = 3
        Me.cmdRun.Text = "Run"
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(477, 53)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(74, 25)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.fraRstLib)
        Me.GroupBox4.Controls.Add(Me.optGeneric)
        Me.GroupBox4.Controls.Add(Me.optTransmitOnly)
        Me.GroupBox4.Controls.Add(Me.optCustom)
        Me.GroupBox4.Location = New System.Drawing.Point(397, 115)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(261, 162)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Install Option"
        '
        'fraRstLib
        '
        Me.fraRstLib.Controls.Add(Me.txtRstLib)
        Me.fraRstLib.Location = New System.Drawing.Point(38, 99)
        Me.fraRstLib.Name = "fraRstLib"
        Me.fraRstLib.Size = New System.Drawing.Size(190, 46)
        Me.fraRstLib.TabIndex = 3
        Me.fraRstLib.TabStop = False
        Me.fraRstLib.Text = "Restore to library"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtPwd)
        Me.GroupBox5.Controls.Add(Me.txtUser)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Location = New System.Drawing.Point(397, 292)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(261, 80)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Authority"
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(93, 46)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(134, 20)
        Me.txtPwd.TabIndex = 3
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(93, 22)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(134, 20)
        Me.txtUser.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Password"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "User"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(686, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(100, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TopicsToolStripMenuItem, Me.ToolStripMenuItem2, Me.ZalraVikWebSiteToolStripMenuItem, Me.AboutInstallAidToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'TopicsToolStripMenuItem
        '
        Me.TopicsToolStripMenuItem.Name = "TopicsToolStripMenuItem"
        Me.TopicsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TopicsToolStripMenuItem.Text = "&Topics"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(159, 6)
        '
        'ZalraVikWebSiteToolStripMenuItem
        '
        Me.ZalraVikWebSiteToolStripMenuItem.Name = "ZalraVikWebSiteToolStripMenuItem"
        Me.ZalraVikWebSiteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ZalraVikWebSiteToolStripMenuItem.Text = "&Web Site"
        '
        'AboutInstallAidToolStripMenuItem
        '
        Me.AboutInstallAidToolStripMenuItem.Name = "AboutInstallAidToolStripMenuItem"
        Me.AboutInstallAidToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AboutInstallAidToolStripMenuItem.Text = "&About Install Aid"
        '
        'txtRstLib
        '
        Me.txtRstLib.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRstLib.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SavedRstLib", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtRstLib.Location = New System.Drawing.Point(14, 18)
        Me.txtRstLib.MaxLength = 10
        Me.txtRstLib.Name = "txtRstLib"
        Me.txtRstLib.Size = New System.Drawing.Size(123, 20)
        Me.txtRstLib.TabIndex = 0
        Me.txtRstLib.Text = My.MySettings.Default.SavedRstLib
        '
        'optGeneric
        '
        Me.optGeneric.AutoSize = True
        Me.optGeneric.Checked = My.MySettings.Default.SavedGeneric
        Me.optGeneric.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SavedGeneric", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.optGeneric.Location = New System.Drawing.Point(21, 70)
        Me.optGeneric.Name = "optGeneric"
        Me.optGeneric.Size = New System.Drawing.Size(62, 17)
        Me.optGeneric.TabIndex = 2
        Me.optGeneric.Text = "Generic"
        Me.optGeneric.UseVisualStyleBackColor = True
        '
        'optTransmitOnly
        '
        Me.optTransmitOnly.AutoSize = True
        Me.optTransmitOnly.Checked = My.MySettings.Default.SaveTransmitOnly
        Me.optTransmitOnly.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SaveTransmitOnly", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.optTransmitOnly.Location = New System.Drawing.Point(21, 47)
        Me.optTransmitOnly.Name = "optTransmitOnly"
        Me.optTransmitOnly.Size = New System.Drawing.Size(87, 17)
        Me.optTransmitOnly.TabIndex = 1
        Me.optTransmitOnly.Text = "Transmit only"
        Me.optTransmitOnly.UseVisualStyleBackColor = True
        '
        'optCustom
        '
        Me.optCustom.AutoSize = True
        Me.optCustom.Checked = My.MySettings.Default.SaveCustom
        Me.optCustom.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SaveCustom", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.optCustom.Location = New System.Drawing.Point(21, 24)
        Me.optCustom.Name = "optCustom"
        Me.optCustom.Size = New System.Drawing.Size(60, 17)
        Me.optCustom.TabIndex = 0
        Me.optCustom.TabStop = True
        Me.optCustom.Text = "Custom"
        Me.optCustom.UseVisualStyleBackColor = True
        '
        'txtSavfLib
        '
        Me.txtSavfLib.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSavfLib.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SaveSaveFileLib", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtSavfLib.Location = New System.Drawing.Point(102, 54)
        Me.txtSavfLib.MaxLength = 10
        Me.txtSavfLib.Name = "txtSavfLib"
        Me.txtSavfLib.Size = New System.Drawing.Size(134, 20)
        Me.txtSavfLib.TabIndex = 5
        Me.txtSavfLib.Text = My.MySettings.Default.SaveSaveFileLib
        '
        'txtSavf
        '
        Me.txtSavf.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSavf.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SaveSaveFile", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtSavf.Location = New System.Drawing.Point(86, 30)
        Me.txtSavf.MaxLength = 10
        Me.txtSavf.Name = "txtSavf"
        Me.txtSavf.Size = New System.Drawing.Size(138, 20)
        Me.txtSavf.TabIndex = 3
        Me.txtSavf.Text = My.MySettings.Default.SaveSaveFile
        '
        'chkEncrypt
        '
        Me.chkEncrypt.AutoSize = True
        Me.chkEncrypt.Checked = My.MySettings.Default.SaveEncrypt
        Me.chkEncrypt.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SaveEncrypt", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkEncrypt.Location = New System.Drawing.Point(87, 88)
        Me.chkEncrypt.Name = "chkEncrypt"
        Me.chkEncrypt.Size = New System.Drawing.Size(118, 17)
        Me.chkEncrypt.TabIndex = 4
        Me.chkEncrypt.Text = "Encrypt connection"
        Me.chkEncrypt.UseVisualStyleBackColor = True
        '
        'txtPort
        '
        Me.txtPort.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "SavePort", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtPort.Location = New System.Drawing.Point(87, 62)
        Me.txtPort.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(69, 20)
        Me.txtPort.TabIndex = 3
        Me.txtPort.Value = My.MySettings.Default.SavePort
        '
        'txtHostName
        '
        Me.txtHostName.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SaveHostName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtHostName.Location = New System.Drawing.Point(87, 36)
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(223, 20)
        Me.txtHostName.TabIndex = 2
        Me.txtHostName.Text = My.MySettings.Default.SaveHostName
        '
        'txtFile
        '
        Me.txtFile.AllowDrop = True
        Me.txtFile.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SavedFromFile", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.HelpProvider1.SetHelpString(Me.txtFile, "Enter the name of the PC file containing the save file that you want to send to t" & _
                "he target iSeries.  These usually have extensions of .sav or .savf.")
        Me.txtFile.Location = New System.Drawing.Point(13, 21)
        Me.txtFile.Name = "txtFile"
        Me.HelpProvider1.SetShowHelp(Me.txtFile, True)
        Me.txtFile.Size = New System.Drawing.Size(241, 20)
        Me.txtFile.TabIndex = 0
        Me.txtFile.Text = My.MySettings.Default.SavedFromFile
        '
        'frmMain
        '
        Me.AcceptButton = Me.cmdRun
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 411)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(702, 449)
        Me.MinimumSize = New System.Drawing.Size(702, 449)
        Me.Name = "frmMain"
        Me.Text = "Install Aid, by ZalraVik Software Engineering"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.fraRstLib.ResumeLayout(False)
        Me.fraRstLib.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.txtPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtHostName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSavfLib As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSavf As System.Windows.Forms.TextBox
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents fraRstLib As System.Windows.Forms.GroupBox
    Friend WithEvents txtRstLib As System.Windows.Forms.TextBox
    Friend WithEvents optGeneric As System.Windows.Forms.RadioButton
    Friend WithEvents optTransmitOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optCustom As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZalraVikWebSiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutInstallAidToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents chkEncrypt As System.Windows.Forms.CheckBox

End Class
