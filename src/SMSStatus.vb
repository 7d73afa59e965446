Imports System.Net
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' When the form loads, it builds an SMS for the bill number in SMSBillNo and sends it. It finds
''' the bill's customer ID, then that customer's phone, title and name, and chooses the message text
''' by mdiform.SMSType. The message goes out as an HTTP GET request built from mdiform settings. The
''' gateway's reply is shown in WebBrowser1, and Timer1 then closes the form. Both database lookups
''' share the cn, Query and read fields, and an empty string from the builder means nothing is sent.
''' </summary>
Public Class SMSStatus
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it and the THANKS and LINK messages
    ''' embed it.
    ''' </summary>
    Public SMSBillNo As String
    Dim SMSFormat As String
    Dim Query As String
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim read As MySqlDataReader

    ''' <summary>
    ''' Returns "mobile=&lt;phone&gt;&amp;text=&lt;message&gt;", or "" when the bill or customer is
    ''' not found, a bill row has Status "-1", or a lookup query fails.
    ''' </summary>
    Private Function GenerateSMSFormat(ByVal BillNumber As String) As String
        Dim SMSBody As String
        Dim PhoneNumber As String
        Dim CustomerID As String = ""
        Dim CustomerName As String
        ' The schema comes from mdiform.ClientID and only the bill number is a parameter, so any
        ' wildcard characters in it can match several bills, and the loop keeps the last row's
        ' cID.
        Query = "SELECT cID, Status FROM `" & mdiform.ClientID & "`.`bill` WHERE (BillNo like @BillNo )"
        Try
            cn.Open()
            Dim command As New MySqlCommand(Query, cn)
            command.Parameters.AddWithValue("@BillNo", BillNumber)
            read = command.ExecuteReader()
            If read.HasRows Then
                While read.Read
                    ' The status is also kept in mdiform.BillStatus for other code to read.
                    mdiform.BillStatus = Trim(read.Item("Status"))
                    If mdiform.BillStatus <> "-1" Then
                        CustomerID = Trim(read.Item("cID"))
                    Else
                        MsgBox("Bill Number Wrong")
                        Return ""
                    End If
                End While
            Else
                MsgBox("Bill Number Incorrect")
                Return ""
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' CustomerID is still "" if the bill query threw, so that failure ends here with "".
        If CustomerID <> "" Then
            Query = "SELECT Phone,Title, Name FROM `" & mdiform.ClientID & "`.`customer` WHERE (CID like @CID )"
            Try
                cn.Open()
                Dim command As New MySqlCommand(Query, cn)
                command.Parameters.AddWithValue("@CID", CustomerID)
                read = command.ExecuteReader()
                If read.HasRows Then
                    While read.Read
                        PhoneNumber = Trim(read.Item("Phone"))
                        ' Title and name are joined with no separator, and with several matches
                        ' the last row wins; for example, Title "Dr." and Name "A/B" give
                        ' "Dr.A/B", which the Replace calls below turn into "Dr A B".
                        CustomerName = Trim(read.Item("Title")) + Trim(read.Item("NAME"))
                    End While
                Else
                    Return ""
                End If
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return ""
            Finally
                cn.Dispose()
            End Try
            If mdiform.SMSType = "ALERT" Then
                SMSBody = "mobile=" & PhoneNumber & "&text=Dear " & CustomerName.Replace(".", " ").Replace("/", " ") & ", Your Test Report is ready. Please Visit  " & mdiform.LabName & "  to Collect Your Reports."
                Return SMSBody
            ElseIf mdiform.SMSType = "THANKS" Then
                SMSBody = "mobile=" & PhoneNumber & "&text=Dear " & CustomerName.Replace(".", " ").Replace("/", " ") & ", Your SID No is : " & SMSBillNo & " Thank you for visiting " & mdiform.LabName
                Return SMSBody
            ElseIf mdiform.SMSType = "LINK" Then
                ' Mid is 1-based, so Mid(s, 1, 10) takes the first 10 characters. The file name is
                ' the first 10 hex digits of the MD5 of SMSBillNo, and the folder is the first 10
                ' of the MD5 of mdiform.SMSPDFFOLDER.
                Dim md5Hash As MD5 = MD5.Create()
                Dim data() As Byte = md5Hash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(SMSBillNo))
                Dim sBuilder As New System.Text.StringBuilder()
                Dim i As Integer
                For i = 0 To data.Length - 1
                    sBuilder.Append(data(i).ToString("x2"))
                Next i
                Dim Encrypted10 As String = sBuilder.ToString()
                data = md5Hash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(mdiform.SMSPDFFOLDER))
                sBuilder = New System.Text.StringBuilder()
                For i = 0 To data.Length - 1
                    sBuilder.Append(data(i).ToString("x2"))
                Next i
                Dim StrFolderName As String = Mid(sBuilder.ToString(), 1, 10)
                Dim StrLink As String = "http://reports.example/" & StrFolderName & "/" & Mid(Encrypted10, 1, 10) & ".pdf"
                SMSBody = "mobile=" & PhoneNumber & "&text=Dear " & CustomerName.Replace(".", " ").Replace("/", " ") & ", Your Test Report is ready. View Report Online: " & StrLink
                Return SMSBody
            Else
                ' Any other SMSType sends "Your " followed by mdiform.SMSResult.
                SMSBody = "mobile=" & PhoneNumber & "&text=Dear " & CustomerName.Replace(".", " ").Replace("/", " ") & ", Your " & mdiform.SMSResult
                Return SMSBody
            End If
        Else
            Return ""
        End If
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SMSFormat = GenerateSMSFormat(SMSBillNo)
        If SMSFormat <> "" Then
            Try
                ' Adding 6, the length of "&text=", points just past the marker; for
                ' "mobile=98&text=Hi", IndexOf gives 9 and TextStart 15. Only the message after
                ' that point is escaped, so its spaces and punctuation cannot break the query
                ' string.
                Dim TextStart As Integer = SMSFormat.IndexOf("&text=") + 6
                ' SMSUserID is appended directly after SmsString1, and SmsString2 ends the URL.
                Dim request As WebRequest = WebRequest.Create(mdiform.SmsString1 & mdiform.SMSUserID & "&password=" & mdiform.SMSPassword & "&" & SMSFormat.Substring(0, TextStart) & Uri.EscapeDataString(SMSFormat.Substring(TextStart)) & "&senderid=" & mdiform.SMSSenderID & mdiform.SmsString2)

                Using response = request.GetResponse()
                    Dim dataStream As Stream = response.GetResponseStream()
                    Using reader As New StreamReader(dataStream)
                        Dim responseFromServer As String = reader.ReadToEnd()
                        ' Removes braces and quotes, spaces out colons and turns commas into line
                        ' feeds, so a flat key-value reply reads one pair per line.
                        WebBrowser1.DocumentText = responseFromServer.Replace("{", "").Replace(":", "   :   ").Replace(Chr(34), "").Replace("}", "").Replace(",", vbLf)
                        reader.Close()
                    End Using
                    response.Close()
                End Using
                ' Enabled only after a reply has been read, so the reply stays visible until the
                ' first tick.
                Timer1.Enabled = True
            Catch ex As Exception
                ' Any failure while sending or reading closes the form straight away.
                MsgBox("Error Sending SMS : " & ex.Message, MsgBoxStyle.Information)
                Me.Close()
            End Try
        Else
            MsgBox("Error Sending SMS")
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Closes on the first tick, ending the status display.
        Me.Close()
    End Sub
End Class
