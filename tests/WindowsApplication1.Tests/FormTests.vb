Imports System.Reflection
Imports System.Windows.Forms
Imports WindowsApplication1.My
Imports Xunit

''' <summary>
''' Drives the main form through its controls to check its starting values, when the Run button
''' becomes enabled, how spaces typed into name fields are handled, and the About box. Each test
''' works inside a callback that is handed the main form. Fill sets up a fully valid form so that a
''' test can break one input at a time.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' Gives every input a non-empty value and chooses the custom option, the state in which the
    ''' second test expects Run to be enabled.
    ''' </summary>
    Private Shared Sub Fill(ByVal main As frmMain)
        main.txtFile.Text = "/tmp/any.savf"
        main.txtHostName.Text = "localhost"
        main.txtPort.Value = 21
        main.txtUser.Text = "QSECOFR"
        main.txtPwd.Text = "secret"
        main.txtSavf.Text = "INST_AID"
        main.txtSavfLib.Text = "QGPL"
        main.txtRstLib.Text = "*SAVLIB"
        main.optCustom.Checked = True
    End Sub

    <Fact>
    Public Sub StartShowsTheDefaultsAndTheLastCommandLineArgument()
        ' Reload rereads the stored settings, so values changed in memory earlier in this process
        ' do not reach the default checks below.
        MySettings.Default.Reload()
        Ui.OnMainForm(Sub(main)
                          Assert.Equal(21D, main.txtPort.Value)
                          Assert.Equal("INST_AID", main.txtSavf.Text)
                          Assert.Equal("QGPL", main.txtSavfLib.Text)
                          Assert.Equal("*SAVLIB", main.txtRstLib.Text)
                          Assert.True(main.optCustom.Checked)
                          Assert.False(main.fraRstLib.Visible)
                          Assert.False(main.cmdRun.Enabled)
                          ' The file box is checked only when the process has command-line
                          ' arguments.
                          If MyProject.Application.CommandLineArgs.Count > 0 Then
                              Assert.Equal(MyProject.Application.CommandLineArgs.Last(), main.txtFile.Text)
                          End If
                      End Sub)
    End Sub

    <Fact>
    Public Sub RunNeedsEveryFieldAndTheRestoreLibraryOnlyInGeneric()
        Ui.OnMainForm(Sub(main)
                          Fill(main)
                          Assert.True(main.cmdRun.Enabled)
                          For Each field As TextBox In {main.txtFile, main.txtHostName, main.txtUser, main.txtPwd, main.txtSavf, main.txtSavfLib}
                              Dim kept As String = field.Text
                              field.Text = ""
                              Assert.False(main.cmdRun.Enabled, field.Name & " empty")
                              field.Text = kept
                              Assert.True(main.cmdRun.Enabled, field.Name & " set again")
                          Next
                          ' A port of 0 counts as missing, while 1 is enough to enable Run.
                          main.txtPort.Value = 0
                          Assert.False(main.cmdRun.Enabled)
                          main.txtPort.Value = 1
                          Assert.True(main.cmdRun.Enabled)

                          main.optGeneric.Checked = True
                          Assert.True(main.fraRstLib.Visible)
                          Assert.True(main.cmdRun.Enabled)
                          main.txtRstLib.Text = ""
                          Assert.False(main.cmdRun.Enabled)
                          ' Custom hides the restore-library frame and stops requiring it, but the
                          ' box stays empty, so choosing generic again disables Run.
                          main.optCustom.Checked = True
                          Assert.False(main.fraRstLib.Visible)
                          Assert.True(main.cmdRun.Enabled)
                          main.optGeneric.Checked = True
                          Assert.False(main.cmdRun.Enabled)
                          main.optTransmitOnly.Checked = True
                          Assert.False(main.fraRstLib.Visible)
                          Assert.True(main.cmdRun.Enabled)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ASpaceTypedIntoANameFieldIsSwallowed()
        ' OnKeyPress is protected on Control, so reflection calls it; it raises KeyPress, where
        ' the form's handlers may change KeyChar.
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
        Ui.OnMainForm(Sub(main)
                          For Each field As TextBox In {main.txtHostName, main.txtSavf, main.txtSavfLib, main.txtRstLib, main.txtUser, main.txtPwd}
                              Dim space As New KeyPressEventArgs(" "c)
                              Dim letter As New KeyPressEventArgs("A"c)
                              onKeyPress.Invoke(field, {space})
                              onKeyPress.Invoke(field, {letter})
                              ' A swallowed space comes back as Chr(0), while a letter passes
                              ' unchanged.
                              Assert.Equal(Chr(0), space.KeyChar)
                              Assert.Equal("A"c, letter.KeyChar)
                          Next
                      End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLogoAndTheVersionLine()
        ' The callbacks copy the version and logo state into these locals, and the assertions run
        ' after the callbacks finish.
        Dim version As String = Nothing
        Dim logo As Boolean
        Ui.OnMainForm(Sub(main)
                          Ui.WhileModal(Of frmAbout)(AddressOf main.AboutInstallAidToolStripMenuItem.PerformClick,
                                                     Function(about) about.Visible,
                                                     Sub(about)
                                                         version = about.lblVersion.Text
                                                         logo = about.PictureBox1.Image IsNot Nothing
                                                         about.cmdOK.PerformClick()
                                                     End Sub)
                      End Sub)
        Assert.True(logo)
        ' The label must read the prefix followed by a dotted number of two or more parts, such as
        ' 1.0 or 2.3.4.5.
        Assert.Matches("^Install Aid version: [0-9]+(\.[0-9]+)+$", version)
    End Sub
End Class
