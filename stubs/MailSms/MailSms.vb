' Stand-in for the lab's outside mail and SMS servers (Client.EmailServer/SMTPPort and Client.SMSString1/2).
' An SMTP sink on 127.0.0.1:2525 stores each mail it receives, raw with its attachments, as mail-N.eml, and an
' HTTP listener on 127.0.0.1:8025 stands in for the SMS gateway: it records each request's query string as
' sms-N.txt and answers with a success text. Both files go into the folder named on the command line.
'   mono MailSms.exe <folder>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Two loopback listeners each run an accept loop on a background thread and serve every client on
''' its own thread. Count is shared by both servers through Interlocked, so every stored file gets
''' its own number. A client's exception is printed, and its connection is closed in either case.
''' </summary>
Module MailSms
    Dim Folder As String
    Dim Count As Integer

    Sub Main(ByVal args() As String)
        Folder = If(args.Length > 0, args(0), ".")
        Directory.CreateDirectory(Folder)
        Listen(2525, AddressOf Smtp)
        Listen(8025, AddressOf Sms)
        Console.WriteLine("listening on 127.0.0.1:2525 (SMTP) and 127.0.0.1:8025 (SMS)")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Listen(ByVal port As Integer, ByVal serve As Action(Of TcpClient))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Thread(Sub()
                                Do
                                    Dim client As TcpClient = listener.AcceptTcpClient()
                                    Dim s As New Thread(Sub()
                                                            Try
                                                                serve(client)
                                                            Catch ex As Exception
                                                                Console.WriteLine(ex.Message)
                                                            Finally
                                                                client.Close()
                                                            End Try
                                                        End Sub)
                                    s.IsBackground = True
                                    s.Start()
                                Loop
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    ' A file name that no other mail or message has taken.
    Private Function NextFile(ByVal prefix As String, ByVal ext As String) As String
        Return Path.Combine(Folder, prefix & "-" & Format(Now, "yyyyMMddHHmmss") & "-" & Interlocked.Increment(Count) & ext)
    End Function

    Private Sub Smtp(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim writer As New StreamWriter(stream, Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
        writer.WriteLine("220 localhost mail sink")
        Do
            Dim line As String = reader.ReadLine()
            If line Is Nothing Then Exit Do
            Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
            Select Case verb
                Case "EHLO"
                    writer.WriteLine("250-localhost")
                    writer.WriteLine("250 AUTH PLAIN LOGIN")
                Case "AUTH"
                    ' Any user and password are taken: LOGIN asks for both, PLAIN for one line unless sent along.
                    Dim parts() As String = line.Split(" "c)
                    If parts(1).ToUpperInvariant() = "LOGIN" Then
                        writer.WriteLine("334 VXNlcm5hbWU6")
                        reader.ReadLine()
                        writer.WriteLine("334 UGFzc3dvcmQ6")
                        reader.ReadLine()
                    ElseIf parts.Length < 3 Then
                        writer.WriteLine("334 ")
                        reader.ReadLine()
                    End If
                    writer.WriteLine("235 accepted")
                Case "DATA"
                    writer.WriteLine("354 end with <CRLF>.<CRLF>")
                    Dim mail As New StringBuilder()
                    Do
                        Dim dataLine As String = reader.ReadLine()
                        If dataLine Is Nothing OrElse dataLine = "." Then Exit Do
                        mail.Append(If(dataLine.StartsWith(".."), dataLine.Substring(1), dataLine)).Append(vbCrLf)
                    Loop
                    Dim file As String = NextFile("mail", ".eml")
                    IO.File.WriteAllText(file & ".part", mail.ToString(), Encoding.ASCII)
                    IO.File.Move(file & ".part", file)
                    Console.WriteLine("mail " & file)
                    writer.WriteLine("250 stored")
                Case "QUIT"
                    writer.WriteLine("221 bye")
                    Exit Do
                ' An SMTP server following the standard checks MAIL and RCPT and wants them before
                ' DATA. Here MAIL, RCPT and any other verb get 250 with nothing checked, and DATA
                ' is taken without them.
                Case Else
                    writer.WriteLine("250 OK")
            End Select
        Loop
    End Sub

    Private Sub Sms(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim request As String = reader.ReadLine()
        Do
            Dim header As String = reader.ReadLine()
            If header Is Nothing OrElse header = "" Then Exit Do
        Loop
        Dim target As String = request.Split(" "c)(1)
        Dim query As String = If(target.Contains("?"), target.Substring(target.IndexOf("?") + 1), "")
        Dim file As String = NextFile("sms", ".txt")
        IO.File.WriteAllText(file, query & vbLf & Uri.UnescapeDataString(query.Replace("+", " ")) & vbLf)
        Console.WriteLine("sms " & file)
        Dim body() As Byte = Encoding.ASCII.GetBytes("{""status"":""success"",""message"":""Message Submitted""}")
        Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/plain" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub
End Module
