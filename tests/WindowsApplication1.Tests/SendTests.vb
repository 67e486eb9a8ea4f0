Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Sends save files through frmMain's Run button to the IBM i stand-in (stubs/IbmiHost), started
''' for each test on a free loopback port with a root folder of its own.
''' </summary>
Public Class SendTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own host root folder, because xUnit makes a new instance of the class for
    ''' every test; Dispose deletes the folder.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "ibmi" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' WriteSaveFile fills this path, and each Run hands it to frmMain as the file to send.
    ''' </summary>
    Private ReadOnly saveFile As String = Path.Combine(Path.GetTempPath(), "inst" & Guid.NewGuid().ToString("N") & ".savf")
    ''' <summary>
    ''' Dispose never removes this file, so each assertion reads it right after the Run whose job
    ''' log it checks.
    ''' </summary>
    Private ReadOnly jobLogFile As String = Path.Combine(Application.UserAppDataPath, "joblog.txt")
    ' The install step reads rsfinstb beside the exe: under the test runner, beside the runner's.
    Private ReadOnly installHelper As String = Path.Combine(Application.StartupPath, "rsfinstb")
    ''' <summary>
    ''' StartHost sets port and host; Dispose kills host only when StartHost was called.
    ''' </summary>
    Private port As Integer
    Private host As Process

    ''' <summary>What frmSend showed once OK came up.</summary>
    Private Class Outcome
        Public Lines As New List(Of String)
        Public JobLogButton As Boolean
    End Class

    ''' <summary>
    ''' Starts the stand-in; bytesPerSecond slows its uploads down as a remote line would.
    ''' </summary>
    Private Sub StartHost(Optional ByVal bytesPerSecond As Integer = 0)
        port = FreePort()
        ' The command line passes the exe path, port, root folder, user, password and rate; the
        ' paths are quoted so spaces survive. Run later types the same user and password into
        ' frmMain.
        host = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" QSECOFR secret {3}",
            Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IbmiHost.exe"), port, root, bytesPerSecond)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        ' Reading the first output line holds StartHost back until the host has written it, so the
        ' host's startup comes before the Run that connects to it.
        host.StandardOutput.ReadLine()
        ' The overwrite flag lets the copy succeed over a leftover copy from an earlier test.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rsfinstb"), installHelper, True)
    End Sub

    Private Shared Function FreePort() As Integer
        ' Port 0 makes the system pick an unused loopback port. Stopping the listener frees it
        ' again, and nothing listens on it afterwards.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill runs before the folder is deleted, so the host is no longer running when its root
        ' goes.
        If host IsNot Nothing Then host.Kill()
        If Directory.Exists(root) Then Directory.Delete(root, True)
        File.Delete(saveFile)
        File.Delete(installHelper)
    End Sub

    ''' <summary>
    ''' Fills frmMain for the stand-in with the given install option, lets change alter it, clicks
    ''' Run and waits until frmSend shows OK, then clicks OK. Cancel is clicked once the status line
    ''' cancelAt shows.
    ''' </summary>
    Private Function Run(ByVal installOpt As Func(Of frmMain, RadioButton), Optional ByVal change As Action(Of frmMain) = Nothing,
                         Optional ByVal cancelAt As String = Nothing) As Outcome
        Dim result As New Outcome
        ' OnMainForm runs everything on the UI thread and rethrows failures, so failed assertions
        ' in the callbacks still fail the test.
        Ui.OnMainForm(Sub(main)
                          main.txtFile.Text = saveFile
                          main.txtHostName.Text = "localhost"
                          main.txtPort.Value = port
                          main.chkEncrypt.Checked = False
                          main.txtUser.Text = "QSECOFR"
                          main.txtPwd.Text = "secret"
                          main.txtSavf.Text = "INST_AID"
                          main.txtSavfLib.Text = "QGPL"
                          main.txtRstLib.Text = "*SAVLIB"
                          installOpt(main).Checked = True
                          ' change runs after the defaults are filled in, so it overrides exactly
                          ' the field a test varies.
                          If change IsNot Nothing Then change(main)
                          Ui.WhileModal(Of frmSend)(AddressOf main.cmdRun.PerformClick,
                                                    Function(send)
                                                        ' cancelAt is cleared after the click, so Cancel is
                                                        ' pressed once even though the status line stays in
                                                        ' the list.
                                                        If cancelAt IsNot Nothing AndAlso Lines(send).Contains(cancelAt) Then
                                                            send.cmdCancel.PerformClick()
                                                            cancelAt = Nothing
                                                        End If
                                                        ' frmSend counts as finished only once its OK button
                                                        ' is visible.
                                                        Return send.cmdOK.Visible
                                                    End Function,
                                                    Sub(send)
                                                        ' The lines and button state are copied before
                                                        ' clicking OK closes the form.
                                                        result.Lines = Lines(send)
                                                        result.JobLogButton = send.cmdJobLog.Visible
                                                        send.cmdOK.PerformClick()
                                                    End Sub)
                      End Sub)
        Return result
    End Function

    Private Shared Function Lines(ByVal send As frmSend) As List(Of String)
        Return send.lstStatus.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToList()
    End Function

    Private Function WriteSaveFile(ByVal records As Integer) As Byte()
        ' VB array bounds are inclusive, hence the -1. For example, 300 records give 528 × 300 =
        ' 158,400 bytes.
        Dim bytes(528 * records - 1) As Byte
        ' Seeding with the record count makes the content repeat from one run to the next.
        Call New Random(records).NextBytes(bytes)
        File.WriteAllBytes(saveFile, bytes)
        Return bytes
    End Function

    <Fact>
    Public Sub TransmitOnlySendsTheFileByteForByteAndFetchesTheJobLog()
        StartHost()
        Dim bytes As Byte() = WriteSaveFile(300)
        Dim result As Outcome = Run(Function(main) main.optTransmitOnly)
        Assert.Contains("Save file sent.", result.Lines)
        Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(root, "QGPL", "INST_AID")))
        Assert.True(result.JobLogButton)
        Assert.Contains("CRTSAVF FILE(QGPL/INST_AID)", File.ReadAllText(jobLogFile))
    End Sub

    <Fact>
    Public Sub CustomAndGenericInstallAndTheJobLogShowsTheOption()
        StartHost()
        WriteSaveFile(10)
        Dim result As Outcome = Run(Function(main) main.optCustom)
        Assert.Equal("Installation Complete.", result.Lines.Last())
        Assert.Contains("QGPL/INST_AID installed by RSFINST (*YES)", File.ReadAllText(jobLogFile))

        ' A second Run in the same test reuses the running host and its root folder. Only the
        ' install option and restore library change.
        result = Run(Function(main) main.optGeneric, Sub(main) main.txtRstLib.Text = "MYLIB")
        Assert.Equal("Installation Complete.", result.Lines.Last())
        Assert.Contains("QGPL/INST_AID restored to library MYLIB (*GEN)", File.ReadAllText(jobLogFile))
    End Sub

    <Fact>
    Public Sub AnEncryptedConnectionInstalls()
        StartHost()
        WriteSaveFile(10)
        Dim result As Outcome = Run(Function(main) main.optCustom, Sub(main) main.chkEncrypt.Checked = True)
        Assert.Equal("Installation Complete.", result.Lines.Last())
        Assert.True(result.JobLogButton)
    End Sub

    <Fact>
    Public Sub ErrorsAreReportedWithTheirReason()
        StartHost()
        WriteSaveFile(10)
        Dim result As Outcome = Run(Function(main) main.optCustom, Sub(main) main.txtPwd.Text = "wrong")
        Assert.EndsWith("(Login failure.)", result.Lines.Last())

        result = Run(Function(main) main.optCustom, Sub(main) main.txtSavfLib.Text = "NOLIB")
        Assert.StartsWith("Error setting target library to NOLIB.", result.Lines.Last())
        Assert.True(result.JobLogButton)

        result = Run(Function(main) main.optCustom, Sub(main) main.txtSavf.Text = "INST'AID")
        ' Exactly one status line is expected, so the name with an apostrophe must be refused
        ' before any other step reports.
        Assert.Equal({"Invalid library, save file or user name."}, result.Lines)

        ' FreePort returns a port with no listener, so the connection attempt fails.
        result = Run(Function(main) main.optCustom, Sub(main) main.txtPort.Value = FreePort())
        Assert.EndsWith("(Connect Rejected or failed for some other reason.)", result.Lines.Last())
    End Sub

    <Fact>
    Public Sub CancelStopsTheUpload()
        ' At 100,000 bytes per second, 2,000 records (1,056,000 bytes) take about ten seconds to
        ' upload, which leaves time for Cancel to land mid-upload.
        StartHost(100000)
        WriteSaveFile(2000)
        Dim result As Outcome = Run(Function(main) main.optCustom, cancelAt:="Sending save file.")
        Assert.Equal("Operation cancelled.", result.Lines.Last())
        Assert.DoesNotContain("Save file sent.", result.Lines)
    End Sub
End Class
