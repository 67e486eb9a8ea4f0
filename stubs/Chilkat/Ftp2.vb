' Stand-in for the commercial Chilkat .NET FTP component (Chilkat.Ftp2), which no package
' registry serves. It holds only the members that Install Aid calls and does real FTP over
' System.Net.Sockets: one control connection per Connect, explicit TLS (AUTH TLS) over SslStream,
' passive data connections, every step on that same session. It makes no unlock key and accepts
' none: UnlockComponent always returns False.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Threading.Tasks

''' <summary>
''' Raised on each heartbeat of a blocking call; setting Abort abandons the call.
''' </summary>
Public Class AbortCheckEventArgs
    Inherits EventArgs

    Public Property Abort As Boolean
End Class

Public Class Ftp2
    ''' <summary>
    ''' Raised on the calling thread every HeartbeatMs while EnableEvents is on and a call waits.
    ''' </summary>
    Public Event OnAbortCheck(ByVal sender As Object, ByVal args As AbortCheckEventArgs)

    Public Property Hostname As String = ""
    Public Property Port As Integer = 21
    Public Property Username As String = ""
    Public Property Password As String = ""
    ''' <summary>Only passive data connections are made.</summary>
    Public Property Passive As Boolean = True
    Public Property AuthSsl As Boolean
    Public Property VerboseLogging As Boolean
    ''' <summary>How long a connect or a reply may take, in milliseconds.</summary>
    Public Property IdleTimeoutMs As Integer = 60000
    Public Property EnableEvents As Boolean
    Public Property HeartbeatMs As Integer

    ''' <summary>
    ''' Why the last Connect failed: 1 empty host name, 2 DNS lookup failed, 3 DNS timeout,
    ''' 4 aborted by the application, 6 timed out, 7 refused or other, 103 TLS handshake failed,
    ''' 200 no greeting, 201 AUTH TLS refused, 301 login failure.
    ''' </summary>
    Public ReadOnly Property ConnectFailReason As Integer
        Get
            Return failReason
        End Get
    End Property

    Private failReason As Integer
    Private aborted As Boolean
    Private client As TcpClient
    Private control As Stream
    Private reader As StreamReader
    Private lastReply As String = ""

    Private uploader As Thread
    Private uploadDone As Boolean = True
    Private uploadOk As Boolean
    Private uploadCancel As Boolean
    Private bytesSent As Long

    Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
        Return False
    End Function

    Public Function Connect() As Boolean
        Disconnect()
        aborted = False
        If String.IsNullOrEmpty(Hostname) Then Return Fail(1)

        Dim lookup As Task(Of IPAddress()) = Dns.GetHostAddressesAsync(Hostname)
        If Not Await(lookup) Then Return Fail(3)
        If lookup.IsFaulted OrElse lookup.Result.Length = 0 Then Return Fail(2)
        Dim address As IPAddress = Array.Find(lookup.Result, Function(a) a.AddressFamily = AddressFamily.InterNetwork)
        If address Is Nothing Then address = lookup.Result(0)

        client = New TcpClient(address.AddressFamily)
        Dim opening As Task = client.ConnectAsync(address, Port)
        If Not Await(opening) Then Return Fail(6)
        If opening.IsFaulted Then Return Fail(7)
        control = client.GetStream()
        reader = New StreamReader(control, Encoding.UTF8)
        If ReadReply() <> 220 Then Return Fail(200)

        If AuthSsl Then
            If SendCommand("AUTH TLS") <> 234 Then Return Fail(201)
            Dim tls As New SslStream(control, False, AddressOf AcceptCertificate)
            Dim handshake As Task = tls.AuthenticateAsClientAsync(Hostname)
            If Not Await(handshake) OrElse handshake.IsFaulted Then Return Fail(103)
            control = tls
            reader = New StreamReader(tls, Encoding.UTF8)
            If SendCommand("PBSZ 0") \ 100 <> 2 OrElse SendCommand("PROT P") \ 100 <> 2 Then Return Fail(201)
        End If

        Dim reply As Integer = SendCommand("USER " & Username)
        If reply = 331 Then reply = SendCommand("PASS " & Password)
        If reply \ 100 <> 2 Then Return Fail(301)
        Return True
    End Function

    Public Function Disconnect() As Boolean
        If control IsNot Nothing Then SendCommand("QUIT")
        Close()
        Return True
    End Function

    Public Function Quote(ByVal cmd As String) As Boolean
        Return SendCommand(cmd) \ 100 = 2
    End Function

    Public Function ChangeRemoteDir(ByVal remoteDir As String) As Boolean
        Return SendCommand("CWD " & remoteDir) \ 100 = 2
    End Function

    Public Function SetTypeAscii() As Boolean
        Return SendCommand("TYPE A") \ 100 = 2
    End Function

    Public Function SetTypeBinary() As Boolean
        Return SendCommand("TYPE I") \ 100 = 2
    End Function

    ''' <summary>
    ''' Uploads to the remote name exactly as given, e.g. QTEMP/RSFINST.
    ''' </summary>
    Public Function PutFile(ByVal localPath As String, ByVal remotePath As String) As Boolean
        Try
            Using source As FileStream = File.OpenRead(localPath)
                Return Transfer("STOR " & remotePath, source, True)
            End Using
        Catch ex As IOException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Downloads the remote name exactly as given; a failed download leaves no local file.
    ''' </summary>
    Public Function GetFile(ByVal remotePath As String, ByVal localPath As String) As Boolean
        Dim ok As Boolean
        Try
            Using target As FileStream = File.Create(localPath)
                ok = Transfer("RETR " & remotePath, target, False)
            End Using
        Catch ex As IOException
            Return False
        End Try
        If Not ok Then File.Delete(localPath)
        Return ok
    End Function

    ''' <summary>
    ''' Starts PutFile on a background thread; AsyncFinished, AsyncSuccess and AsyncBytesSent follow it.
    ''' </summary>
    Public Function AsyncPutFileStart(ByVal localPath As String, ByVal remotePath As String) As Boolean
        Interlocked.Exchange(bytesSent, 0)
        uploadCancel = False
        uploadOk = False
        Volatile.Write(uploadDone, False)
        uploader = New Thread(Sub()
                                  uploadOk = PutFile(localPath, remotePath)
                                  Volatile.Write(uploadDone, True)
                              End Sub)
        uploader.IsBackground = True
        uploader.Start()
        Return True
    End Function

    Public ReadOnly Property AsyncFinished As Boolean
        Get
            Return Volatile.Read(uploadDone)
        End Get
    End Property

    Public ReadOnly Property AsyncSuccess As Boolean
        Get
            Return AsyncFinished AndAlso uploadOk
        End Get
    End Property

    Public ReadOnly Property AsyncBytesSent As Long
        Get
            Return Interlocked.Read(bytesSent)
        End Get
    End Property

    ''' <summary>
    ''' Stops the background upload and waits until its thread has read the server's answer.
    ''' </summary>
    Public Sub AsyncAbort()
        uploadCancel = True
        If uploader IsNot Nothing Then uploader.Join()
        uploadCancel = False
    End Sub

    Public Sub SleepMs(ByVal millisec As Integer)
        Thread.Sleep(millisec)
    End Sub

    Private Function Fail(ByVal reason As Integer) As Boolean
        failReason = If(aborted, 4, reason)
        Close()
        Return False
    End Function

    Private Sub Close()
        If client IsNot Nothing Then client.Close()
        client = Nothing
        control = Nothing
        reader = Nothing
    End Sub

    ''' <summary>
    ''' Waits for work, raising OnAbortCheck every HeartbeatMs while events are on. False when the
    ''' application aborts (aborted is then set) or IdleTimeoutMs passes first.
    ''' </summary>
    Private Function Await(ByVal work As Task) As Boolean
        Dim heartbeat As Boolean = EnableEvents AndAlso HeartbeatMs > 0
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until CType(work, IAsyncResult).AsyncWaitHandle.WaitOne(If(heartbeat, HeartbeatMs, IdleTimeoutMs))
            If heartbeat Then
                Dim args As New AbortCheckEventArgs
                RaiseEvent OnAbortCheck(Me, args)
                If args.Abort Then
                    aborted = True
                    Return False
                End If
            End If
            If clock.ElapsedMilliseconds >= IdleTimeoutMs Then Return False
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Sends one command line and returns the reply's code, or 0 when no reply came; a call that
    ''' gets no reply closes the session, since a late reply would answer the next command.
    ''' </summary>
    Private Function SendCommand(ByVal line As String) As Integer
        If control Is Nothing Then Return 0
        Try
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(line & vbCrLf)
            control.Write(bytes, 0, bytes.Length)
            control.Flush()
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
            Close()
            Return 0
        End Try
        Return ReadReply()
    End Function

    ''' <summary>
    ''' Reads a reply, a multi-line one to its last line, which lastReply keeps.
    ''' </summary>
    Private Function ReadReply() As Integer
        Dim line As String = ReadLine()
        Dim code As Integer
        If line Is Nothing OrElse line.Length < 3 OrElse Not Integer.TryParse(line.Substring(0, 3), code) Then
            Close()
            Return 0
        End If
        If line.Length > 3 AndAlso line(3) = "-"c Then
            Do
                line = ReadLine()
                If line Is Nothing Then Return 0
            Loop Until line.StartsWith(code & " ")
        End If
        lastReply = line
        Return code
    End Function

    Private Function ReadLine() As String
        If reader Is Nothing Then Return Nothing
        Dim reading As Task(Of String) = reader.ReadLineAsync()
        If Not Await(reading) OrElse reading.IsFaulted Then
            Close()
            Return Nothing
        End If
        Return reading.Result
    End Function

    ''' <summary>
    ''' STOR or RETR over a new passive data connection, in TLS when the session is; True when
    ''' the server confirms the transfer.
    ''' </summary>
    Private Function Transfer(ByVal command As String, ByVal local As Stream, ByVal upload As Boolean) As Boolean
        If SendCommand("PASV") <> 227 Then Return False
        Dim m As Match = Regex.Match(lastReply, "(\d+),(\d+),(\d+),(\d+),(\d+),(\d+)")
        If Not m.Success Then Return False
        Dim dataHost As String = String.Join(".", m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value, m.Groups(4).Value)
        Dim dataPort As Integer = CInt(m.Groups(5).Value) * 256 + CInt(m.Groups(6).Value)

        Using data As New TcpClient()
            Try
                data.Connect(dataHost, dataPort)
            Catch ex As SocketException
                Return False
            End Try
            data.ReceiveTimeout = IdleTimeoutMs
            data.SendTimeout = IdleTimeoutMs
            Dim reply As Integer = SendCommand(command)
            If reply <> 150 AndAlso reply <> 125 Then Return False
            Try
                Dim channel As Stream = data.GetStream()
                If AuthSsl Then
                    Dim tls As New SslStream(channel, False, AddressOf AcceptCertificate)
                    tls.AuthenticateAsClient(Hostname)
                    channel = tls
                End If
                If upload Then Send(local, channel) Else channel.CopyTo(local)
                channel.Close()
            Catch ex As Exception
                data.Close()
                ReadReply()
                Return False
            End Try
        End Using
        Return ReadReply() \ 100 = 2 AndAlso Not (upload AndAlso uploadCancel)
    End Function

    Private Sub Send(ByVal source As Stream, ByVal channel As Stream)
        Dim buffer(65535) As Byte
        Dim count As Integer = source.Read(buffer, 0, buffer.Length)
        Do While count > 0 AndAlso Not uploadCancel
            channel.Write(buffer, 0, count)
            Interlocked.Add(bytesSent, count)
            count = source.Read(buffer, 0, buffer.Length)
        Loop
    End Sub

    ''' <summary>
    ''' The program sets no certificate checks, so the server's certificate is taken as it comes.
    ''' </summary>
    Private Function AcceptCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
        Return True
    End Function
End Class
