' Sends a local save file to a remote host over FTP, optionally runs a remote install step, and
' shows progress in a status list. Load copies the settings from frmMain into an FtpIn and starts
' bgWorker. DoWork runs the FTP steps on the worker thread and posts each message as an FtpOut
' through ReportProgress, which ProgressChanged renders on the UI thread. The one ftpControl is
' shared by DoWork, GetJobLog and the OnAbortCheck handler. Cancel only sets a flag, which DoWork
' checks between steps and the handler checks while events are enabled. Many paths fetch the
' remote job log into joblog.txt, and whether that file exists at completion decides if the Job
' Log button appears.
Imports System.IO

Public Class frmSend
    ''' <summary>
    ''' Message passed as the UserState of ReportProgress. Unless set, the colour is black and the
    ''' bar style is Continuous. An empty description updates only the progress bar.
    ''' </summary>
    Private Class FtpOut
        Property description As String
        Property color As Drawing.Color = Drawing.Color.Black
        Property style As System.Windows.Forms.ProgressBarStyle = ProgressBarStyle.Continuous
    End Class

    ''' <summary>
    ''' Snapshot of frmMain's values, handed to RunWorkerAsync so that the worker thread reads this
    ''' object instead of the form's controls.
    ''' </summary>
    Private Class FtpIn
        Enum InstallOptType
            Custom = 1
            TransmitOnly = 2
            Generic = 3
        End Enum

        Property FromFile As String
        Property HostName As String
        Property port As Integer
        Property encrypt As Boolean
        Property Savf As String
        Property SavfLib As String
        Property InstallOpt As InstallOptType
        Property RstLib As String
        Property user As String
        Property password As String
    End Class
    ''' <summary>
    ''' Declared WithEvents so that ftpControl_OnAbortCheck is wired up. DoWork and GetJobLog both
    ''' issue commands on this same connection.
    ''' </summary>
    Private WithEvents ftpControl As New Chilkat.Ftp2

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        bgWorker.CancelAsync()
    End Sub

    ''' <summary>
    ''' The transfer starts as soon as the form loads. Cancel stays visible and OK and Job Log stay
    ''' hidden until RunWorkerCompleted swaps them.
    ''' </summary>
    Private Sub frmSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ParmsIn As New FtpIn

        txtFromFile.Text = Trim(frmMain.txtFile.Text)
        txtFromFile.SelectionStart = txtFromFile.Text.Length
        txtToFile.Text = Trim(frmMain.txtSavfLib.Text) & " / " & Trim(frmMain.txtSavf.Text)
        txtHostName.Text = Trim(frmMain.txtHostName.Text)
        txtHostName.SelectionStart = txtHostName.Text.Length

        ParmsIn.FromFile = txtFromFile.Text
        ParmsIn.Savf = Trim(frmMain.txtSavf.Text)
        ParmsIn.SavfLib = Trim(frmMain.txtSavfLib.Text)
        ParmsIn.HostName = Trim(frmMain.txtHostName.Text)
        ParmsIn.port = frmMain.txtPort.Value
        ParmsIn.encrypt = frmMain.chkEncrypt.Checked
        ParmsIn.RstLib = Trim(frmMain.txtRstLib.Text)
        ParmsIn.user = Trim(frmMain.txtUser.Text)
        ParmsIn.password = Trim(frmMain.txtPwd.Text)
        ' A priority chain: Custom wins over TransmitOnly, and any other state of the options
        ' counts as Generic.
        If frmMain.optCustom.Checked Then
            txtInstallOpt.Text = "Custom"
            ParmsIn.InstallOpt = FtpIn.InstallOptType.Custom
        ElseIf frmMain.optTransmitOnly.Checked Then
            txtInstallOpt.Text = "Transmit Only"
            ParmsIn.InstallOpt = FtpIn.InstallOptType.TransmitOnly
        Else
            txtInstallOpt.Text = "Generic.  Restore to: " & Trim(frmMain.txtRstLib.Text)
            ParmsIn.InstallOpt = FtpIn.InstallOptType.Generic
        End If

        pgbProgress.Value = 1
        cmdCancel.Visible = True
        cmdOK.Visible = False
        cmdJobLog.Visible = False
        lstStatus.View = View.Details
        lstStatus.Items.Clear()
        lstStatus.Columns(0).Width = lstStatus.Width - 25

        bgWorker.WorkerReportsProgress = True
        bgWorker.WorkerSupportsCancellation = True
        ' Both flags must be set before RunWorkerAsync. Without them, ReportProgress and
        ' CancelAsync would throw instead of working.
        bgWorker.RunWorkerAsync(ParmsIn)
    End Sub

    Private Sub frmSend_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub lstStatus_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStatus.DoubleClick
        Dim Index As Integer
        Dim ItemText As String

        ' Shows the full text of the first selected row in a message box, so entries too long for
        ' the column can be read.
        Index = lstStatus.SelectedIndices(0)
        ItemText = lstStatus.Items(Index).Text
        MsgBox(ItemText, MsgBoxStyle.OkOnly, "Status Detail")
    End Sub

    ''' <summary>
    ''' Returns 0 when the job log reached joblog.txt in the user app data folder, and 1 after
    ''' posting a grey message. RunWorkerCompleted looks for that file, not at this result.
    ''' </summary>
    Private Function GetJobLog(ByVal ParmsIn As FtpIn) As Integer
        Dim Success As Boolean

        ftpControl.IdleTimeoutMs = 30000
        Success = ftpControl.Quote("rcmd dspjoblog")
        If Not Success Then
            Dim fOut As New FtpOut
            fOut.description = "Unable to retrieve job log. (DSPJOBLOG)"
            fOut.color = Drawing.Color.Gray
            bgWorker.ReportProgress(0, fOut)
            Return 1
        End If
        ' The result of creating QTEMP/SPOOL is overwritten, so a failure only shows up if the
        ' spooled-file copy into it then fails.
        Success = ftpControl.Quote("rcmd CRTPF FILE(QTEMP/SPOOL) RCDLEN(132)")
        ' Copies the last QPJOBLOG spooled file of job <user>/QPRTJOB into the 132-byte record
        ' file created above.
        Success = ftpControl.Quote("rcmd CPYSPLF FILE(QPJOBLOG) TOFILE(QTEMP/SPOOL) JOB(" & Trim(ParmsIn.user) & "/QPRTJOB) SPLNBR(*LAST)")
        If Not Success Then
            Dim fOut As New FtpOut
            fOut.description = "Unable to retrieve job log. (CPYSPLF)"
            fOut.color = Drawing.Color.Gray
            bgWorker.ReportProgress(0, fOut)
            Return 1
        End If
        ' ASCII mode makes the download a text transfer, so joblog.txt can be opened with the
        ' default viewer.
        ftpControl.SetTypeAscii()
        Success = ftpControl.GetFile("qtemp/spool", Application.UserAppDataPath & "\joblog.txt")
        If Not Success Then
            Dim fOut As New FtpOut
            fOut.description = "Unable to retrieve job log. (Get)"
            fOut.color = Drawing.Color.Gray
            bgWorker.ReportProgress(0, fOut)
            Return 1
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Spliced into remote CL commands, so only letters, digits, $ # @ _ and dot are allowed,
    ''' after one leading asterisk for special values such as *SAVLIB.
    ''' Nothing fails, but an empty string passes because the pattern allows zero characters.
    ''' </summary>
    Private Function IsSafeName(ByVal Name As String) As Boolean
        ' Example: "*SAVLIB" and "MY_LIB.1" match, while "A B" and "**X" do not.
        Return Name IsNot Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(Name, "^\*?[A-Za-z0-9$#@_.]*$")
    End Function

    Private Sub bgWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker.DoWork
        Dim success As Boolean
        Dim cmd As String
        Dim cmdParm As String
        Dim Savf As String
        Dim JobLogFilePC As String = Application.UserAppDataPath & "\joblog.txt"
        Dim ParmsIn As FtpIn

        ParmsIn = CType(e.Argument, FtpIn)

        ' Removes any log from an earlier run, so the File.Exists check in RunWorkerCompleted
        ' reflects this run only.
        If File.Exists(JobLogFilePC) Then
            File.Delete(JobLogFilePC)
        End If

        ' Checks the four values that are spliced into rcmd strings before any connection is made.
        ' Host name and password are not checked here.
        If Not (IsSafeName(ParmsIn.Savf) AndAlso IsSafeName(ParmsIn.SavfLib) AndAlso IsSafeName(ParmsIn.RstLib) AndAlso IsSafeName(ParmsIn.user)) Then
            Dim fBad As New FtpOut
            fBad.description = "Invalid library, save file or user name."
            fBad.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, fBad)
            Exit Sub
        End If

        ftpControl.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        ftpControl.Passive = True
        ftpControl.VerboseLogging = False
        ftpControl.Hostname = ParmsIn.HostName
        ftpControl.Username = ParmsIn.user
        ftpControl.Password = ParmsIn.password
        ftpControl.Port = ParmsIn.port
        If ParmsIn.encrypt Then
            ftpControl.AuthSsl = True
        End If

        ' Progress reports are integers from 0 to 100 because ProgressChanged assigns them
        ' straight to pgbProgress.Value.
        Dim fOut As New FtpOut
        fOut.description = "Conecting to " & ParmsIn.HostName
        bgWorker.ReportProgress(5, fOut)

        If bgWorker.CancellationPending Then
            fOut = New FtpOut
            fOut.description = "Operation cancelled."
            fOut.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, fOut)
            Exit Sub
        End If

        ' With events on and a 500 ms heartbeat, OnAbortCheck runs during Connect, so Cancel can
        ' abort a slow connect.
        ftpControl.EnableEvents = True
        ftpControl.HeartbeatMs = 500
        success = ftpControl.Connect()

        If Not success Then
            fOut = New FtpOut
            Dim Reason As String
            Reason = ""
            ' Turns ConnectFailReason into readable text. Any code not listed leaves Reason empty,
            ' and the generic message is shown alone.
            Select Case ftpControl.ConnectFailReason
                Case 1
                    Reason = "  (Empty host name.)"
                Case 2
                    Reason = "  (DNS lookup failed.)"
                Case 3
                    Reason = "  (DNS timeout.)"
                Case 4
                    Reason = "  (Aborted by application.)"
                Case 5
                    Reason = "  (Internal failure.)"
                Case 6
                    Reason = "  (Connect Timed Out.)"
                Case 7
                    Reason = "  (Connect Rejected or failed for some other reason.)"
                Case 100
                    Reason = "  (SSL: Internal schannel error.)"
                Case 101
                    Reason = "  (SSL: Failed to create credentials.)"
                Case 102
                    Reason = "  (SSL: Failed to send initial message to proxy.)"
                Case 103
                    Reason = "  (SSL: Handshake failed.)"
                Case 104
                    Reason = "  (SSL: Failed to obtain remote certificate.)"
                Case 105
                    Reason = "  (SSL: Failed to verify server certificate.)"
                Case 106
                    Reason = "  (SSL: Server certificate requirement failed.)"
                Case 200
                    Reason = "  (Connected, but failed to receive greeting from FTP server.)"
                Case 201
                    Reason = "  (Failed to do AUTH TLS or AUTH SSL.)"
                Case 300
                    Reason = "  (Another asynch FTP operation is in progress.  Cannot connect now.)"
                Case 301
                    Reason = "  (Login failure.)"
            End Select
            fOut.description = "Connection error. Check the host name, port, user ID, password and encryption settings. Then try again." & Reason
            fOut.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, fOut)
            Exit Sub
        End If

        fOut = New FtpOut
        fOut.description = "Connected."
        fOut.color = Drawing.Color.Green
        bgWorker.ReportProgress(2, fOut)

        ' Events go off again for the short commands that follow. Cancellation is then checked
        ' only at the explicit CancellationPending points.
        ftpControl.EnableEvents = False
        ftpControl.HeartbeatMs = 0

        ' Builds an IFS-style path. For example, SavfLib "mylib" gives /QSYS.LIB/MYLIB.LIB. The
        ' result is not checked.
        success = ftpControl.ChangeRemoteDir("/QSYS.LIB/" & UCase(Trim(ParmsIn.SavfLib)) & ".LIB")

        success = ftpControl.Quote("site namefmt 0")
        If Not success Then
            fOut = New FtpOut
            fOut.description = "Error setting name format to namefmt 0"
            fOut.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, fOut)
            ftpControl.Disconnect()
            Exit Sub
        End If

        ' After the name format change, the directory is set again using the plain library name.
        ' Only this call decides whether the library is usable.
        success = ftpControl.ChangeRemoteDir(UCase(Trim(ParmsIn.SavfLib)))
        If Not success Then
            fOut = New FtpOut
            fOut.description = "Error setting target library to " & ParmsIn.SavfLib & ".  Make sure " & ParmsIn.SavfLib & " exists and that you are authorized to use it."
            fOut.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, fOut)
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If

        fOut = New FtpOut
        fOut.description = "Creating target save file."
        bgWorker.ReportProgress(10, fOut)

        ' Deletes any existing save file first. Its result is overwritten by CRTSAVF, so a missing
        ' file does not stop the run.
        success = ftpControl.Quote("rcmd dltf " & Trim(ParmsIn.SavfLib) & "/" & ParmsIn.Savf)
        success = ftpControl.Quote("rcmd CRTSAVF FILE(" & Trim(ParmsIn.SavfLib) & "/" & Trim(ParmsIn.Savf) & ") AUT(*ALL)")
        If Not success Then
            fOut = New FtpOut
            fOut.description = "Error creating target save file " & ParmsIn.SavfLib & "/" & ParmsIn.Savf & "."
            fOut.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, fOut)
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If

        If bgWorker.CancellationPending Then
            fOut = New FtpOut
            fOut.description = "Operation cancelled."
            fOut.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, fOut)
            ftpControl.Disconnect()
            Exit Sub
        End If

        fOut = New FtpOut
        fOut.description = "Sending save file."
        bgWorker.ReportProgress(0, fOut)
        success = ftpControl.SetTypeBinary
        ' The remote name is just Savf, so the file goes into the library selected above. The loop
        ' then polls once a second until the async put finishes.
        success = ftpControl.AsyncPutFileStart(ParmsIn.FromFile, ParmsIn.Savf)
        Do Until ftpControl.AsyncFinished
            Dim ftpOutBgOp As New FtpOut
            If bgWorker.CancellationPending Then
                ftpOutBgOp.description = "Operation cancelled."
                ftpOutBgOp.color = Drawing.Color.Red
                bgWorker.ReportProgress(0, ftpOutBgOp)
                ftpControl.AsyncAbort()
                ftpControl.Disconnect()
                Exit Sub
            Else
                ftpOutBgOp.description = ""
                ' The percentage is bytes sent divided by TotalFileSize, times 100. The empty
                ' description means only the bar moves.
                bgWorker.ReportProgress(ftpControl.AsyncBytesSent / TotalFileSize * 100, ftpOutBgOp)
                ftpControl.SleepMs(1000)
            End If
        Loop

        If Not ftpControl.AsyncSuccess Then
            Dim ftpOutBgOp As New FtpOut
            ftpOutBgOp.description = "Error sending save file."
            ftpOutBgOp.color = Drawing.Color.Red
            bgWorker.ReportProgress(0, ftpOutBgOp)
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If

        fOut = New FtpOut
        fOut.description = "Save file sent."
        fOut.color = Drawing.Color.Green
        bgWorker.ReportProgress(100, fOut)

        ' Transmit Only stops here, after fetching the job log, so no install objects are sent.
        If ParmsIn.InstallOpt = FtpIn.InstallOptType.TransmitOnly Then
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If

        If ParmsIn.InstallOpt <> FtpIn.InstallOptType.TransmitOnly Then
            Dim fOut1 As New FtpOut
            fOut1.description = "Preparing to install save file."
            fOut1.style = ProgressBarStyle.Marquee
            bgWorker.ReportProgress(100, fOut1)
        End If

        ' Raises job logging detail before the install steps, so the job log fetched afterwards
        ' holds more messages.
        success = ftpControl.Quote("rcmd chgjob log(4 00 *seclvl)")
        If Not success Then
            fOut = New FtpOut
            fOut.description = "Error setting job logging on iSeries."
            fOut.color = Drawing.Color.Red
            fOut.style = ProgressBarStyle.Continuous
            bgWorker.ReportProgress(0, fOut)
            ftpControl.Disconnect()
            Exit Sub
        End If

        ' Recreates QTEMP/RSFINST as an empty save file. As with the target save file, only the
        ' CRTSAVF result counts.
        success = ftpControl.Quote("rcmd dltf qtemp/rsfinst")
        success = ftpControl.Quote("rcmd CRTSAVF FILE(qtemp/rsfinst) AUT(*ALL)")
        If Not success Then
            fOut = New FtpOut
            fOut.description = "Error preparing to install save file: Creating QTEMP/RSFINST."
            fOut.color = Drawing.Color.Red
            fOut.style = ProgressBarStyle.Continuous
            bgWorker.ReportProgress(0, fOut)
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If
        ' Uploads the rsfinstb file from the application folder into that save file. The next
        ' command restores RSCL077B from it into QTEMP.
        success = ftpControl.PutFile(Application.StartupPath & "\rsfinstb", "QTEMP/RSFINST")
        If Not success Then
            fOut = New FtpOut
            fOut.description = "Error preparing to install save file: Sending QTEMP/RSFINST."
            fOut.color = Drawing.Color.Red
            fOut.style = ProgressBarStyle.Continuous
            bgWorker.ReportProgress(0, fOut)
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If
        success = ftpControl.Quote("rcmd RSTOBJ OBJ(RSCL077B) SAVLIB(VELVETRA) DEV(*SAVF) SAVF(QTEMP/RSFINST) RSTLIB(QTEMP)")
        If Not success Then
            fOut = New FtpOut
            fOut.description = "Error preparing to install save file: Restoring from RSFINST."
            fOut.color = Drawing.Color.Red
            fOut.style = ProgressBarStyle.Continuous
            bgWorker.ReportProgress(0, fOut)
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If
        fOut = New FtpOut
        fOut.description = "Restoring objects..."
        fOut.style = ProgressBarStyle.Marquee
        bgWorker.ReportProgress(100, fOut)

        If bgWorker.CancellationPending Then
            fOut = New FtpOut
            fOut.description = "Operation cancelled."
            fOut.color = Drawing.Color.Red
            fOut.style = ProgressBarStyle.Continuous
            bgWorker.ReportProgress(0, fOut)
            ftpControl.Disconnect()
            Exit Sub
        End If
        ' Builds a fixed-position parameter string of 773 characters: 20 blanks; "RSFSRV" padded
        ' to 10; 698 blanks; Savf (10); SavfLib (10); a blank; *YES or *GEN; RstLib (10); and 10
        ' blanks.
        cmd = "rcmd CALL QTEMP/RSCL077B PARM('"
        ' Only Custom or Generic can reach this point, so Custom gives *YES and Generic gives
        ' *GEN.
        cmdParm = If(ParmsIn.InstallOpt = FtpIn.InstallOptType.Custom, "*YES", "*GEN")
        ' Pads to exactly 10 characters or truncates. For example, "ABC" becomes "ABC" plus 7
        ' spaces, and a 12-character name loses its last 2 characters.
        Savf = Microsoft.VisualBasic.Left(ParmsIn.Savf & Space(10), 10)
        Dim SavfLib As String = Microsoft.VisualBasic.Left(ParmsIn.SavfLib & Space(10), 10)
        Dim RstLib As String = Microsoft.VisualBasic.Left(ParmsIn.RstLib & Space(10), 10)
        cmd = cmd & Space(20) & "RSFSRV    "
        cmd = cmd & Space(698) & Savf & SavfLib
        cmd = cmd & " " & cmdParm & RstLib & Space(10)
        cmd = cmd & "' 'a' 'b')"
        ' The idle timeout goes to 15 minutes for the long remote call. Events go back on so
        ' OnAbortCheck can abort it on cancel. Both settings are restored afterwards.
        ftpControl.IdleTimeoutMs = 900000
        ftpControl.EnableEvents = True
        ftpControl.HeartbeatMs = 500
        success = ftpControl.Quote(cmd)
        If Not success Then
            fOut = New FtpOut
            GetJobLog(ParmsIn)
            fOut.description = "Error restoring objects.  Click the Job Log button, if available."
            fOut.color = Drawing.Color.Red
            fOut.style = ProgressBarStyle.Continuous
            bgWorker.ReportProgress(0, fOut)
            ftpControl.EnableEvents = False
            ftpControl.IdleTimeoutMs = 60000
            GetJobLog(ParmsIn)
            ftpControl.Disconnect()
            Exit Sub
        End If

        ftpControl.IdleTimeoutMs = 60000
        ftpControl.EnableEvents = False
        GetJobLog(ParmsIn)
        ftpControl.Disconnect()
        Dim ftpOutResult As New FtpOut
        ftpOutResult.description = "Installation Complete."
        ftpOutResult.style = ProgressBarStyle.Blocks
        ftpOutResult.color = Drawing.Color.Green
        bgWorker.ReportProgress(100, ftpOutResult)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Every ReportProgress call in this form passes an FtpOut, so the cast
    ''' holds. The last line added is scrolled into view and coloured.
    ''' </summary>
    Private Sub bgWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgWorker.ProgressChanged
        Dim fOut As FtpOut = CType(e.UserState, FtpOut)
        pgbProgress.Value = e.ProgressPercentage
        pgbProgress.Style = fOut.style
        If fOut.description.Length > 0 Then
            lstStatus.Items.Add(fOut.description)
            lstStatus.Items(lstStatus.Items.Count - 1).EnsureVisible()
            lstStatus.Items(lstStatus.Items.Count - 1).ForeColor = fOut.color
        End If
    End Sub

    ''' <summary>
    ''' Swaps Cancel for OK and makes OK the Enter key. Job Log is offered only if a job log was
    ''' downloaded during this run.
    ''' </summary>
    Private Sub bgWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted
        cmdCancel.Visible = False
        cmdOK.Visible = True
        Me.AcceptButton = cmdOK
        If File.Exists(Application.UserAppDataPath & "\joblog.txt") Then
            cmdJobLog.Visible = True
        End If
    End Sub

    Private Sub cmdJobLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJobLog.Click
        ' Opens the downloaded log with whatever program the shell associates with .txt files.
        Process.Start(Application.UserAppDataPath & "\joblog.txt")
    End Sub

    ''' <summary>
    ''' Raised by ftpControl only while EnableEvents is on. Setting Abort stops the operation in
    ''' progress, which then returns a failure to DoWork.
    ''' </summary>
    Private Sub ftpControl_OnAbortCheck(ByVal sender As Object, ByVal args As Chilkat.AbortCheckEventArgs) Handles ftpControl.OnAbortCheck
        ' Kept across calls for this form, so the cancel message is posted once, even though
        ' heartbeats keep arriving after the abort.
        Static cancelReported As Boolean = False

        If bgWorker.CancellationPending AndAlso Not cancelReported Then
            Dim fOut As New FtpOut
            fOut.description = "Operation cancelled."
            fOut.color = Drawing.Color.Red
            fOut.style = ProgressBarStyle.Continuous
            bgWorker.ReportProgress(0, fOut)
            args.Abort = True
            cancelReported = True
        End If
    End Sub
End Class
