' Collects a save file path, host, port, credentials, target save file and library, and an install
' mode, and starts a transfer through a modal frmSend dialog. Every input's change handler calls
' SetRun, which keeps the Run button enabled only while all required fields are filled. Several
' text boxes block typed spaces. cmdRun_Click checks the file, stores its size in TotalFileSize
' and then shows frmSend. The Load handler fills the file box from the command line and sets up
' context help.
Imports System.IO
Public Class frmMain

    ''' <summary>
    ''' Starts from True and clears it on any missing value, so one failing check is enough to
    ''' disable Run. For example, with every box filled and Generic checked but txtRstLib empty, Run
    ''' stays disabled; with Custom or Transmit Only checked, the restore library is ignored.
    ''' </summary>
    Private Sub SetRun()

        Dim Enable As Boolean

        Enable = True

        If txtFile.Text = "" Then Enable = False
        If txtHostName.Text = "" Then Enable = False
        ' The port control's Value must be at least 1; zero or less counts as missing.
        If txtPort.Value < 1 Then Enable = False
        If txtUser.Text = "" Then Enable = False
        If txtPwd.Text = "" Then Enable = False
        If txtSavf.Text = "" Then Enable = False
        If txtSavfLib.Text = "" Then Enable = False
        If optGeneric.Checked = True And txtRstLib.Text = "" Then Enable = False

        cmdRun.Enabled = Enable

    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.Click
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ' A Static local keeps its value across calls to this handler, so the dialog options are
        ' set only on the first click.
        Static bFirstTime As Boolean = True
        If bFirstTime = True Then
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.InitialDirectory = "c:\\"
            bFirstTime = False
        End If

        ' Clearing FileName first means a cancelled dialog leaves it empty, so txtFile keeps its
        ' old text.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            txtFile.Text = OpenFileDialog1.FileName
            ' Puts the caret at the end with nothing selected, so the tail of a long path stays
            ' visible.
            txtFile.Select(txtFile.Text.Length, 0)
        End If
    End Sub

    Private Sub txtSavf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSavf.KeyPress
        ' Setting KeyChar to Chr(0) swallows a typed space before it reaches the box; the same
        ' rule is repeated for the other name, user and password boxes.
        If e.KeyChar = " "c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub txtSavf_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSavf.TextChanged
        SetRun()
    End Sub

    Private Sub txtSavfLib_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSavfLib.KeyPress
        If e.KeyChar = " "c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub txtSavfLib_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSavfLib.TextChanged
        SetRun()
    End Sub

    Private Sub txtHostName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHostName.KeyPress
        If e.KeyChar = " "c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub txtHostName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHostName.TextChanged
        SetRun()
    End Sub

    Private Sub txtFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFile.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            ' Extract the data from the DataObject-Container into a string array.
            Dim FileList As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' Only the first of several dropped files is used.
            txtFile.Text = FileList(0)
            txtFile.Select(txtFile.Text.Length, 0)
        End If
    End Sub

    Private Sub txtFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFile.DragEnter

        ' Effect stays None unless set here, which refuses the drop and keeps DragDrop from firing
        ' for data that is not a file list.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If

    End Sub

    Private Sub txtFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged
        SetRun()
    End Sub

    Private Sub optCustom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCustom.CheckedChanged
        ' No SetRun call here, because SetRun's only option-dependent check is for Generic, and
        ' leaving Generic already triggers one through optGeneric_CheckedChanged.
        If optCustom.Checked = True Then
            Me.fraRstLib.Visible = False
        End If
    End Sub

    Private Sub optGeneric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optGeneric.CheckedChanged
        If optGeneric.Checked = True Then
            Me.fraRstLib.Visible = True
        Else
            Me.fraRstLib.Visible = False
        End If
        ' The empty restore library check in SetRun applies only in Generic mode, so the Run
        ' state must be checked again here, when Generic is chosen and when it is left.
        SetRun()
    End Sub

    Private Sub txtRstLib_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRstLib.KeyPress
        If e.KeyChar = " "c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub txtRstLib_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRstLib.TextChanged
        SetRun()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs once the controls exist, so Run starts disabled until the required fields are
        ' filled.
        SetRun()

    End Sub

    Private Sub txtPort_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPort.ValueChanged
        SetRun()
    End Sub

    Private Sub txtUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser.KeyPress
        If e.KeyChar = " "c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub txtUser_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.TextChanged
        SetRun()
    End Sub

    Private Sub txtPwd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPwd.KeyPress
        If e.KeyChar = " "c Then e.KeyChar = Chr(0)
    End Sub

    Private Sub txtPwd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPwd.TextChanged
        SetRun()
    End Sub

    Private Sub optTransmitOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTransmitOnly.CheckedChanged
        If optTransmitOnly.Checked = True Then
            Me.fraRstLib.Visible = False
        End If
    End Sub

    Private Sub optCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCustom.Click
        ' Setting Checked raises CheckedChanged only when the value actually changes, so clicking
        ' an option that is already selected does nothing more.
        optCustom.Checked = True
    End Sub

    Private Sub optTransmitOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTransmitOnly.Click
        optTransmitOnly.Checked = True
    End Sub

    Private Sub optGeneric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGeneric.Click
        optGeneric.Checked = True
    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        ' Reuses the browse button's handler, including its one-time dialog setup.
        cmdBrowse.PerformClick()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub


    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click

        Dim sMsg As String
        Dim F As IO.FileInfo
        Dim iLen As Long
        Dim Response As Integer
        Dim form As New frmSend

        ' Writing the trimmed text back raises TextChanged, so SetRun runs again before the checks
        ' below.
        txtFile.Text = Trim(txtFile.Text)

        If File.Exists(txtFile.Text) = False Then
            sMsg = "Save file " & txtFile.Text & " not found."
            MsgBox(sMsg, MsgBoxStyle.Critical, "File Not Found")
            ' frmSend was created at declaration, so it is disposed on each early exit as well as
            ' after it is shown.
            form.Dispose()
            Exit Sub
        End If

        F = New FileInfo(txtFile.Text)

        iLen = F.Length
        ' The size is stored before frmSend is shown, so it is already set while that dialog runs.
        TotalFileSize = iLen

        ' A nonzero remainder converts to True. For example, 1056 bytes gives 1056 Mod 528 = 0 and
        ' no prompt, while 1000 bytes gives 472 and the user is asked whether to continue.
        If iLen Mod 528 Then
            sMsg = "Invalid byte count. The specified file may not be a valid iSeries save file. Do you want to continue?"
            Response = MsgBox(sMsg, MsgBoxStyle.OkCancel, "Are You Sure?")
            ' Cancel stops here; OK falls through and shows the send dialog anyway.
            If Response = MsgBoxResult.Cancel Then form.Dispose() : Exit Sub
        End If

        ' Modal, so the lines below run only after the send dialog closes.
        form.ShowDialog()
        form.Dispose()

        ' After a run, pressing Enter activates Exit instead of any earlier default button.
        Me.AcceptButton = cmdExit

    End Sub


    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each argument overwrites the last, so only the final one is kept; with no arguments,
        ' txtFile keeps its text.
        For Each sItem As String In My.Application.CommandLineArgs
            txtFile.Text = sItem
        Next

        ' Set up the help text for the File text box.
        HelpProvider1.SetHelpString(txtFile, "Enter the name of the PC file to send to the target AS/400.  The file must contain AS/400 save file data.  Such files usually have extensions of .sav or .savf." & Environment.NewLine & Environment.NewLine & "You can also drag and drop a file here to set the file name.")

        HelpProvider1.SetHelpString(cmdBrowse, "Click to browse for the PC file to send.")

        HelpProvider1.SetHelpString(txtHostName, "Enter the network name or IP address of the AS/400 to which the save file should be sent.")

        HelpProvider1.SetHelpString(txtPort, "Enter the FTP port number to use for the transmission." & Environment.NewLine & Environment.NewLine & "The default FTP port is 21.")

        HelpProvider1.SetHelpString(chkEncrypt, "If this options is selected, the FTP conversation is encrypted." & Environment.NewLine & Environment.NewLine & "For an encrypted connection to work, the FTP server on the AS/400 must be configured to support it.")

        HelpProvider1.SetHelpString(txtSavf, "Enter the qualified name of the save file on the AS/400 to which the PC file should be sent." & Environment.NewLine & Environment.NewLine & "If the target save file does not exist, it will be created.")
        HelpProvider1.SetHelpString(txtSavfLib, "Enter the qualified name of the save file on the AS/400 to which the PC file should be sent." & Environment.NewLine & Environment.NewLine & "If the target save file does not exist, it will be created.")

        HelpProvider1.SetHelpString(optCustom, "When Custom is selected, an attempt is made to install the objects after the save file is transmitted.  " & Environment.NewLine & Environment.NewLine & "Install Aid looks for program RSFINST within the save file.  If found, this program is restored to library QTEMP and then run." & Environment.NewLine & Environment.NewLine & "The creator of the original save file must provide the RSFINST program.  The RSFINST program is used to restore the rest of the objects from the save file in a customized way.")
        HelpProvider1.SetHelpString(optGeneric, "When Generic is selected, two attempts are made to install the objects after the save file is transmitted." & Environment.NewLine & Environment.NewLine & "First, Install Aid looks for program RSFINST within the save file.  If found, the installation proceeds as if Custom were specified." & Environment.NewLine & Environment.NewLine & "Otherwise, the appropriate OS/400 restore command (RSTLIB, RSTOBJ, etc.) is run to generically restore the objects.  Specify the library to which the objects should be restored, or *SAVLIB to restore to the library from which the objects were saved.")
        HelpProvider1.SetHelpString(optTransmitOnly, "When Transmit Only is selected, the save file is transmitted from the PC to the AS/400, but no further action is taken." & Environment.NewLine & Environment.NewLine & "You must manually restore the objects contained in the save file.")

        HelpProvider1.SetHelpString(txtUser, "Enter a user ID and password with which to connect to the AS/400." & Environment.NewLine & Environment.NewLine & "Make sure that the user profile you specify has sufficient authority to install the save file.")
        HelpProvider1.SetHelpString(txtPwd, "Enter a user ID and password with which to connect to the AS/400." & Environment.NewLine & Environment.NewLine & "Make sure that the user profile you specify has sufficient authority to install the save file.")


    End Sub

    Private Sub TopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopicsToolStripMenuItem.Click
        ' Opens the help file next to the executable through the shell's file association.
        Process.Start(Application.StartupPath & "\Install_Aid.chm")
    End Sub

    Private Sub ZalraVikWebSiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZalraVikWebSiteToolStripMenuItem.Click
        ' Hands the address to the shell, which opens it in the default browser.
        Process.Start("http://www.vendor-site.example")
    End Sub

    Private Sub AboutInstallAidToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutInstallAidToolStripMenuItem.Click
        Dim Form As New frmAbout
        ' Shown modally and disposed as soon as it closes, so a new About form is built for each
        ' use.
        Form.ShowDialog()
        Form.Dispose()

    End Sub
End Class
