' Stand-in for an IBM i host's FTP server, for running Install Aid where no IBM i can be had. It
' listens on 127.0.0.1 only and answers the FTP subcommands and the RCMD CL commands that Install
' Aid sends, and no others. Libraries are folders under the root folder (QGPL is made at start),
' objects are files in them; QTEMP and the job log belong to one connection. The optional line
' speed makes uploads as slow as a remote host's, so that progress can be seen.
' Start: mono IbmiHost.exe <port> <root folder> <user> <password> [bytes per second]
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' Main accepts each loopback connection and gives it its own Session, whose Run method reads one
''' subcommand line at a time and passes it to Handle until QUIT comes or the connection fails. Run
''' also deletes that Session's QTEMP folder when it ends. Every subcommand except QUIT, NOOP, AUTH,
''' PBSZ, PROT, USER and PASS needs a successful PASS first. Each STOR or RETR uses the listener
''' that the latest PASV made, and OpenData stops it after one use, so each transfer needs a new
''' PASV. RCMD runs a CL command through RunCommand and adds the command and its message to the job
''' log, which DSPJOBLOG snapshots and CPYSPLF writes out.
''' </summary>
Module Program
    Friend Root As String
    Friend User As String
    Friend Password As String
    Friend BytesPerSecond As Integer
    ''' <summary>The test certificate kept beside the exe, for AUTH TLS.</summary>
    Friend Certificate As X509Certificate2

    Sub Main(ByVal args As String())
        If args.Length < 4 Then
            Console.Error.WriteLine("usage: IbmiHost <port> <root folder> <user> <password> [bytes per second]")
            Environment.Exit(2)
        End If
        Root = Path.GetFullPath(args(1))
        User = args(2)
        Password = args(3)
        If args.Length > 4 Then BytesPerSecond = CInt(args(4))
        Certificate = New X509Certificate2(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "host.pfx"), "standin")
        Directory.CreateDirectory(Path.Combine(Root, "QGPL"))

        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1 port " & args(0))
        Do
            Dim connection As New Session(listener.AcceptTcpClient())
            Dim worker As New Thread(AddressOf connection.Run)
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub
End Module

''' <summary>
''' One FTP connection: its login, its QTEMP library and its job log.
''' </summary>
Class Session
    Private ReadOnly client As TcpClient
    Private ReadOnly qtemp As String = Path.Combine(Path.GetTempPath(), "QTEMP" & Guid.NewGuid().ToString("N"))
    Private ReadOnly jobLog As New List(Of String)
    Private spooled As List(Of String)
    Private control As Stream
    Private reader As StreamReader
    Private userName As String
    Private loggedIn As Boolean
    Private secure As Boolean
    Private protectData As Boolean
    Private ascii As Boolean = True
    Private library As String = "QGPL"
    Private passive As TcpListener

    Sub New(ByVal client As TcpClient)
        Me.client = client
    End Sub

    Sub Run()
        Directory.CreateDirectory(qtemp)
        Try
            control = client.GetStream()
            reader = New StreamReader(control, Encoding.UTF8)
            Reply(220, "IBM i FTP stand-in ready.")
            Dim line As String = reader.ReadLine()
            Do While line IsNot Nothing AndAlso Handle(line)
                line = reader.ReadLine()
            Loop
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is System.Security.Authentication.AuthenticationException
            Console.WriteLine("Connection ended: " & ex.Message)
        Finally
            If passive IsNot Nothing Then passive.Stop()
            client.Close()
            Directory.Delete(qtemp, True)
        End Try
    End Sub

    Private Sub Reply(ByVal code As Integer, ByVal text As String)
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(code & " " & text & vbCrLf)
        control.Write(bytes, 0, bytes.Length)
        control.Flush()
    End Sub

    ''' <summary>
    ''' Answers one subcommand; False once the client has quit.
    ''' </summary>
    Private Function Handle(ByVal line As String) As Boolean
        Dim space As Integer = line.IndexOf(" "c)
        Dim verb As String = If(space < 0, line, line.Substring(0, space)).ToUpperInvariant()
        Dim arg As String = If(space < 0, "", line.Substring(space + 1).Trim())
        Select Case verb
            Case "QUIT"
                Reply(221, "QUIT subcommand received.")
                Return False
            Case "NOOP"
                Reply(200, "NOOP subcommand successful.")
            Case "AUTH"
                If arg.ToUpperInvariant() <> "TLS" AndAlso arg.ToUpperInvariant() <> "SSL" Then
                    Reply(504, "Security mechanism " & arg & " not supported.")
                Else
                    Reply(234, "Security environment established - ready for negotiation.")
                    Dim tls As New SslStream(control)
                    tls.AuthenticateAsServer(Certificate)
                    control = tls
                    reader = New StreamReader(tls, Encoding.UTF8)
                    secure = True
                End If
            Case "PBSZ"
                Reply(200, "PBSZ subcommand successful.")
            Case "PROT"
                If Not secure Then
                    Reply(503, "PROT needs AUTH first.")
                Else
                    protectData = arg.ToUpperInvariant() = "P"
                    Reply(200, "PROT subcommand successful.")
                End If
            Case "USER"
                userName = arg.ToUpperInvariant()
                loggedIn = False
                Reply(331, "Enter password.")
            Case "PASS"
                loggedIn = String.Equals(userName, User, StringComparison.OrdinalIgnoreCase) AndAlso arg = Password
                If loggedIn Then
                    Reply(230, userName & " logged on.")
                Else
                    Reply(530, "Log on attempt by user " & userName & " rejected.")
                End If
            Case "TYPE", "PASV", "STOR", "RETR", "CWD", "SITE", "RCMD"
                If Not loggedIn Then
                    Reply(530, "Not logged in.")
                    Return True
                End If
                Select Case verb
                    Case "TYPE"
                        ascii = arg.ToUpperInvariant().StartsWith("A")
                        Reply(200, "Representation type is " & If(ascii, "ASCII nonprint.", "binary IMAGE."))
                    Case "PASV"
                        If passive IsNot Nothing Then passive.Stop()
                        passive = New TcpListener(IPAddress.Loopback, 0)
                        passive.Start()
                        Dim port As Integer = CType(passive.LocalEndpoint, IPEndPoint).Port
                        Reply(227, "Entering Passive Mode (127,0,0,1," & (port \ 256) & "," & (port Mod 256) & ").")
                    Case "STOR"
                        Store(arg)
                    Case "RETR"
                        Retrieve(arg)
                    Case "CWD"
                        Dim m As Match = Regex.Match(arg.ToUpperInvariant(), "^/QSYS\.LIB/([^/]+)\.LIB/?$")
                        Dim name As String = If(m.Success, m.Groups(1).Value, arg.ToUpperInvariant())
                        If LibraryPath(name) Is Nothing Then
                            Reply(550, "Specified directory does not exist or cannot be accessed.")
                        Else
                            library = name
                            Reply(250, "Current library changed to " & name & ".")
                        End If
                    Case "SITE"
                        If Regex.IsMatch(arg, "^NAMEFMT\s+[01]$", RegexOptions.IgnoreCase) Then
                            Reply(250, "Now using naming format " & arg.Substring(arg.Length - 1) & ".")
                        Else
                            Reply(501, "SITE subcommand not valid.")
                        End If
                    Case "RCMD"
                        jobLog.Add("> " & Regex.Replace(arg, " {2,}", " "))
                        Dim message As String = Nothing
                        Dim ok As Boolean = RunCommand(arg, message)
                        jobLog.Add(message)
                        Reply(If(ok, 250, 550), message)
                End Select
            Case Else
                Reply(500, "Subcommand " & verb & " not valid.")
        End Select
        Return True
    End Function

    ''' <summary>
    ''' LIB/NAME names an object in a library, a bare name one in the current library; QTEMP is
    ''' this connection's own. Nothing when the library does not exist.
    ''' </summary>
    Private Function ObjectPath(ByVal name As String) As String
        name = name.Trim().ToUpperInvariant()
        Dim slash As Integer = name.IndexOf("/"c)
        Dim folder As String = LibraryPath(If(slash < 0, library, name.Substring(0, slash)))
        If folder Is Nothing Then Return Nothing
        Return Path.Combine(folder, name.Substring(slash + 1))
    End Function

    Private Function LibraryPath(ByVal name As String) As String
        If name = "QTEMP" Then Return qtemp
        Dim folder As String = Path.Combine(Root, name)
        Return If(Directory.Exists(folder), folder, Nothing)
    End Function

    ''' <summary>
    ''' Takes the data connection that PASV opened and replies 150; TLS after PROT P.
    ''' </summary>
    Private Function OpenData() As Stream
        If passive Is Nothing Then
            Reply(425, "Use PASV first.")
            Return Nothing
        End If
        Dim accepting As Threading.Tasks.Task(Of TcpClient) = passive.AcceptTcpClientAsync()
        Dim connected As Boolean = accepting.Wait(30000)
        passive.Stop()
        passive = Nothing
        If Not connected Then
            Reply(425, "Data connection not opened.")
            Return Nothing
        End If
        Reply(150, "File transfer starts.")
        Dim data As Stream = accepting.Result.GetStream()
        If protectData Then
            Dim tls As New SslStream(data)
            tls.AuthenticateAsServer(Certificate)
            data = tls
        End If
        Return data
    End Function

    Private Sub Store(ByVal name As String)
        Dim target As String = ObjectPath(name)
        If target Is Nothing Then
            Reply(550, "Library for " & name & " not found.")
            Return
        End If
        Dim data As Stream = OpenData()
        If data Is Nothing Then Return
        Try
            Using data
                Using file As FileStream = IO.File.Create(target)
                    Dim buffer(8191) As Byte
                    Dim total As Long
                    Dim clock As Stopwatch = Stopwatch.StartNew()
                    Dim count As Integer = data.Read(buffer, 0, buffer.Length)
                    Do While count > 0
                        file.Write(buffer, 0, count)
                        total += count
                        If BytesPerSecond > 0 Then
                            Dim due As Long = total * 1000 \ BytesPerSecond - clock.ElapsedMilliseconds
                            If due > 0 Then Thread.Sleep(CInt(due))
                        End If
                        count = data.Read(buffer, 0, buffer.Length)
                    Loop
                End Using
            End Using
        Catch ex As IOException
            Reply(426, "Data connection closed; transfer ended.")
            Return
        End Try
        Reply(226, "File transfer completed successfully.")
    End Sub

    ''' <summary>
    ''' In ASCII the lines of a file go out as CRLF text lines; in binary its bytes go as they are.
    ''' </summary>
    Private Sub Retrieve(ByVal name As String)
        Dim source As String = ObjectPath(name)
        If source Is Nothing OrElse Not File.Exists(source) Then
            Reply(550, "File " & name.ToUpperInvariant() & " not found.")
            Return
        End If
        Dim bytes As Byte() = File.ReadAllBytes(source)
        If ascii Then bytes = Encoding.UTF8.GetBytes(Encoding.UTF8.GetString(bytes).Replace(vbLf, vbCrLf))
        Dim data As Stream = OpenData()
        If data Is Nothing Then Return
        Using data
            data.Write(bytes, 0, bytes.Length)
        End Using
        Reply(226, "File transfer completed successfully.")
    End Sub

    ''' <summary>
    ''' Runs one CL command; message gets its completion or error message.
    ''' </summary>
    Private Function RunCommand(ByVal command As String, ByRef message As String) As Boolean
        Dim words As String() = command.Trim().Split(New Char() {" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        Dim name As String = If(words.Length > 0, words(0).ToUpperInvariant(), "")
        Dim rest As String = If(words.Length > 1, words(1), "")
        Dim parms As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each m As Match In Regex.Matches(rest, "(\w+)\(([^)]*)\)")
            parms(m.Groups(1).Value) = m.Groups(2).Value.Trim()
        Next
        ' The first parameter may be given without its keyword, as in DLTF LIB/NAME.
        Dim first As String = rest.Trim().Split(" "c)(0)
        If first <> "" AndAlso Not first.Contains("(") Then parms(If(name = "CALL", "PGM", "FILE")) = first

        Select Case name
            Case "DLTF"
                Dim target As String = ObjectPath(Parm(parms, "FILE"))
                If target Is Nothing OrElse Not File.Exists(target) Then
                    message = "File " & Parm(parms, "FILE") & " not found."
                    Return False
                End If
                File.Delete(target)
                message = "File " & Parm(parms, "FILE") & " deleted."
            Case "CRTSAVF", "CRTPF"
                Dim target As String = ObjectPath(Parm(parms, "FILE"))
                If target Is Nothing Then
                    message = "Library for " & Parm(parms, "FILE") & " not found."
                    Return False
                ElseIf File.Exists(target) Then
                    message = "File " & Parm(parms, "FILE") & " already exists."
                    Return False
                End If
                File.WriteAllBytes(target, New Byte() {})
                message = If(name = "CRTSAVF", "Save file ", "File ") & Parm(parms, "FILE") & " created."
            ' Unlike the real CHGJOB, this one ignores every parameter, changes nothing and always
            ' succeeds.
            Case "CHGJOB"
                message = "Job changed successfully."
            ' Unlike the real RSTOBJ, nothing is read from the save file: an empty file named
            ' after OBJ is made in the restore library, and the message always reports one object.
            Case "RSTOBJ"
                Dim savf As String = ObjectPath(Parm(parms, "SAVF"))
                Dim restoreTo As String = LibraryPath(Parm(parms, "RSTLIB"))
                If savf Is Nothing OrElse Not File.Exists(savf) Then
                    message = "Save file " & Parm(parms, "SAVF") & " not found."
                    Return False
                ElseIf restoreTo Is Nothing Then
                    message = "Library " & Parm(parms, "RSTLIB") & " not found."
                    Return False
                End If
                File.WriteAllBytes(Path.Combine(restoreTo, Parm(parms, "OBJ")), New Byte() {})
                message = "1 objects restored from " & Parm(parms, "SAVLIB") & " to " & Parm(parms, "RSTLIB") & "."
            Case "CALL"
                Return CallProgram(Parm(parms, "PGM"), Regex.Match(Parm(parms, "PARM"), "^'([^']*)'").Groups(1).Value, message)
            Case "DSPJOBLOG"
                spooled = New List(Of String)(jobLog)
                message = "Job log written to spooled file QPJOBLOG."
            Case "CPYSPLF"
                Dim target As String = ObjectPath(Parm(parms, "TOFILE"))
                If Parm(parms, "FILE") <> "QPJOBLOG" OrElse spooled Is Nothing Then
                    message = "Spooled file " & Parm(parms, "FILE") & " not found."
                    Return False
                ElseIf target Is Nothing OrElse Not File.Exists(target) Then
                    message = "File " & Parm(parms, "TOFILE") & " not found."
                    Return False
                End If
                ' Records of 132 bytes, one a line; longer log lines go on over several records.
                Dim records As New StringBuilder
                For Each logLine As String In spooled
                    For start As Integer = 0 To Math.Max(logLine.Length - 1, 0) Step 132
                        records.Append(logLine.Substring(start, Math.Min(132, logLine.Length - start)).PadRight(132)).Append(vbLf)
                    Next
                Next
                File.WriteAllText(target, records.ToString())
                message = "Spooled file QPJOBLOG copied to " & Parm(parms, "TOFILE") & "."
            Case Else
                message = "Command " & name & " not found."
                Return False
        End Select
        Return True
    End Function

    Private Function Parm(ByVal parms As Dictionary(Of String, String), ByVal key As String) As String
        Dim value As String = Nothing
        Return If(parms.TryGetValue(key, value), value.ToUpperInvariant(), "")
    End Function

    ''' <summary>
    ''' The installer program RSCL077B, once restored into this connection's QTEMP. Its first
    ''' parameter holds at fixed places the save file, its library, *YES or *GEN and the restore
    ''' library.
    ''' </summary>
    Private Function CallProgram(ByVal program As String, ByVal parameter As String, ByRef message As String) As Boolean
        Dim target As String = ObjectPath(program)
        If target Is Nothing OrElse Not File.Exists(target) OrElse Path.GetFileName(target) <> "RSCL077B" Then
            message = "Program " & program & " not found."
            Return False
        End If
        parameter = parameter.PadRight(773)
        Dim savf As String = parameter.Substring(728, 10).Trim()
        Dim savfLib As String = parameter.Substring(738, 10).Trim()
        Dim installOpt As String = parameter.Substring(749, 4)
        Dim restoreLib As String = parameter.Substring(753, 10).Trim()
        Dim source As String = ObjectPath(savfLib & "/" & savf)
        If source Is Nothing OrElse Not File.Exists(source) Then
            message = "Save file " & savf & " in library " & savfLib & " not found."
            Return False
        End If
        ' Unlike a real CALL, no program runs and nothing is installed or restored; only the save
        ' file's existence and the install option are checked, and a message is returned.
        If installOpt = "*YES" Then
            message = "Objects in save file " & savfLib & "/" & savf & " installed by RSFINST (*YES)."
        ElseIf installOpt = "*GEN" Then
            message = "Objects in save file " & savfLib & "/" & savf & " restored to library " & restoreLib & " (*GEN)."
        Else
            message = "Install option " & installOpt & " not valid."
            Return False
        End If
        Return True
    End Function
End Class
