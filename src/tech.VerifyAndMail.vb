' Checks typed results against reference ranges stored per test, uploads a bill's customer and
' sample data to a web database, emails a report PDF, and sets the form's buttons from the bill's
' status. The methods share the form's Query text, the cn and cnWeb connections and the read
' reader, and they read settings from mdiform, whose ClientID is used as the database schema name.
' VerifyResult reports back through both its return value and the tResponse and BlankValues
' fields. UploadData probes the network with IsConnectionAvailable before sending SQL built by
' GetCustDetails and GetSampleDetails. PDFSendMail expects the PDF to already be in the startup
' folder and removes it afterwards.
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports System.IO

Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks each row's result (column 2) against the LowValue/HighValue of the test named in
    ''' column 1, and asks for confirmation on every out-of-range value. It returns False as soon as
    ''' the user answers No, which leaves later rows unchecked and keeps any Bold marks already set.
    ''' It also returns False when the database check fails. Otherwise it returns True.
    ''' </summary>
    Public Function VerifyResult(ByVal AutoBold As Boolean) As Boolean
        Dim i As Integer
        ' BlankValues starts False and can only become True, when a row with an empty result is
        ' found; tResponse is kept equal to the return value for code that reads the field
        ' instead.
        BlankValues = False
        tResponse = True
        VerifyResult = True
        ' Every row runs its own query, so cn is opened and closed once per row that has a result.
        For i = 0 To DGW1.Rows.Count - 1
            ' A row with an empty result skips the lookup and only affects BlankValues.
            If DGW1.Rows(i).Cells(2).Value <> "" Then
                ' The schema name is joined into the text, while the test name is bound as a
                ' parameter; with limit 1, only the first TestDetails row with that name is used.
                Query = "SELECT `LowValue`, `HighValue` FROM `" & mdiform.ClientID & "`.`TestDetails` where Name=@Name limit 1;"
                Try
                    cn.Open()
                    Dim cmd As New MySqlCommand(Query, cn)
                    cmd.Parameters.AddWithValue("@Name", DGW1.Rows(i).Cells(1).Value)
                    read = cmd.ExecuteReader

                    If read.HasRows Then
                        While read.Read()
                            If AutoBold Then
                                ' With AutoBold, an earlier "Bold" mark is cleared before the
                                ' recheck, so a value that is now in range loses it; "NP Bold" and
                                ' any other text are left alone.
                                If DGW1.Rows(i).Cells(3).Value = "Bold" Then DGW1.Rows(i).Cells(3).Value = ""
                            End If
                            ' Val reads only the leading number, so "13|12" gives 13 and the check
                            ' runs. A single stored bound of 0 skips the low check, while a pair
                            ' such as "0|5" is still checked.
                            If Val(read("LowValue")) <> 0 Or read("LowValue").ToString.Split("|").Count > 1 Then
                                If Not IsDBNull(read("LowValue")) Then
                                    ' A "|" marks a pair: part 0 is used when cSex is exactly
                                    ' "Male", and part 1 for every other value. Example: LowValue
                                    ' "13|12" and result 12.5 gives 12.5 < 13 for Male, so it
                                    ' asks, but 12.5 < 12 is false otherwise, so nothing is shown.
                                    If read("LowValue").ToString.Split("|").Count > 1 Then
                                        If cSex = "Male" Then
                                            If Val(DGW1.Rows(i).Cells(2).Value) < Val(read("LowValue").ToString.Split("|")(0)) Then
                                                If AutoBold Then
                                                    ' An "NP Bold" mark is never replaced by the
                                                    ' automatic "Bold".
                                                    If DGW1.Rows(i).Cells(3).Value <> "NP Bold" Then DGW1.Rows(i).Cells(3).Value = "Bold"
                                                End If
                                                ' Yes continues to the high check and then the next
                                                ' rows. No leaves at once with False, and the
                                                ' Finally block still runs.
                                                If MsgBox("The " & DGW1.Rows(i).Cells(1).Value & " = " & DGW1.Rows(i).Cells(2).Value & " is Very Low" & vbNewLine & vbNewLine _
                                                           & "Are You Sure To Continue ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Abnormal Results") = vbNo Then
                                                    tResponse = False
                                                    VerifyResult = False
                                                    Exit Function
                                                Else
                                                    tResponse = True
                                                    VerifyResult = True
                                                End If

                                            End If
                                        Else
                                            ' Only parts 0 and 1 are read, so a third part after
                                            ' another "|" has no effect.
                                            If Val(DGW1.Rows(i).Cells(2).Value) < Val(read("LowValue").ToString.Split("|")(1)) Then
                                                If AutoBold Then
                                                    If DGW1.Rows(i).Cells(3).Value <> "NP Bold" Then DGW1.Rows(i).Cells(3).Value = "Bold"
                                                End If
                                                If MsgBox("The " & DGW1.Rows(i).Cells(1).Value & " = " & DGW1.Rows(i).Cells(2).Value & " is Very Low" & vbNewLine & vbNewLine _
                                                           & "Are You Sure To Continue ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Abnormal Results") = vbNo Then
                                                    tResponse = False
                                                    VerifyResult = False
                                                    Exit Function
                                                Else
                                                    tResponse = True
                                                    VerifyResult = True
                                                End If

                                            End If
                                        End If

                                    Else
                                        ' Val stops at the first character that is not numeric, so
                                        ' a result such as "<5" counts as 0. That falls below any
                                        ' positive low bound. Example: LowValue "4" with result
                                        ' "3.5" asks because 3.5 < 4.
                                        If Val(DGW1.Rows(i).Cells(2).Value) < Val(read("LowValue")) Then
                                            If AutoBold Then
                                                If DGW1.Rows(i).Cells(3).Value <> "NP Bold" Then DGW1.Rows(i).Cells(3).Value = "Bold"
                                            End If
                                            If MsgBox("The " & DGW1.Rows(i).Cells(1).Value & " = " & DGW1.Rows(i).Cells(2).Value & " is Very Low" & vbNewLine & vbNewLine _
                                                       & "Are You Sure To Continue ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Abnormal Results") = vbNo Then
                                                tResponse = False
                                                VerifyResult = False
                                                Exit Function
                                            Else
                                                tResponse = True
                                                VerifyResult = True
                                            End If

                                        End If
                                    End If
                                End If
                            End If

                            ' For the high bound the leading Val must be non-zero, and pairs are
                            ' male|other.
                            If Val(read("HighValue")) <> 0 Then
                                If Not IsDBNull(read("HighValue")) Then
                                    If read("HighValue").ToString.Split("|").Count > 1 Then
                                        If cSex = "Male" Then
                                            ' The comparison is strict, so a result equal to the
                                            ' bound passes. Example: HighValue "17|15" with result
                                            ' 15 and a cSex other than "Male" gives 15 > 15, which
                                            ' is false, so no prompt appears.
                                            If Val(DGW1.Rows(i).Cells(2).Value) > Val(read("HighValue").ToString.Split("|")(0)) Then
                                                If AutoBold Then
                                                    If DGW1.Rows(i).Cells(3).Value <> "NP Bold" Then DGW1.Rows(i).Cells(3).Value = "Bold"
                                                End If
                                                If MsgBox("The " & DGW1.Rows(i).Cells(1).Value & " = " & DGW1.Rows(i).Cells(2).Value & " is Very High" & vbNewLine & vbNewLine _
                                                           & "Are You Sure To Continue ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Abnormal Results") = vbNo Then
                                                    tResponse = False
                                                    VerifyResult = False
                                                    Exit Function
                                                Else
                                                    tResponse = True
                                                    VerifyResult = True
                                                End If

                                            End If
                                        Else
                                            If Val(DGW1.Rows(i).Cells(2).Value) > Val(read("HighValue").ToString.Split("|")(1)) Then
                                                If AutoBold Then
                                                    If DGW1.Rows(i).Cells(3).Value <> "NP Bold" Then DGW1.Rows(i).Cells(3).Value = "Bold"
                                                End If
                                                If MsgBox("The " & DGW1.Rows(i).Cells(1).Value & " = " & DGW1.Rows(i).Cells(2).Value & " is Very High" & vbNewLine & vbNewLine _
                                                           & "Are You Sure To Continue ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Abnormal Results") = vbNo Then
                                                    tResponse = False
                                                    VerifyResult = False
                                                    Exit Function
                                                Else
                                                    tResponse = True
                                                    VerifyResult = True
                                                End If

                                            End If
                                        End If

                                    Else
                                        ' A single bound is compared as a whole; Val("150") is
                                        ' 150, so a result of 151 asks.
                                        If Val(DGW1.Rows(i).Cells(2).Value) > Val(read("HighValue")) Then
                                            If AutoBold Then
                                                If DGW1.Rows(i).Cells(3).Value <> "NP Bold" Then DGW1.Rows(i).Cells(3).Value = "Bold"
                                            End If
                                            If MsgBox("The " & DGW1.Rows(i).Cells(1).Value & " = " & DGW1.Rows(i).Cells(2).Value & " is Very High" & vbNewLine & vbNewLine _
                                                       & "Are You Sure To Continue ?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Abnormal Results") = vbNo Then
                                                tResponse = False
                                                VerifyResult = False
                                                Exit Function
                                            Else
                                                tResponse = True
                                                VerifyResult = True
                                            End If

                                        End If
                                    End If
                                End If
                            End If

                        End While
                    End If
                    ' Closing here lets the next row's iteration open cn again.
                    cn.Close()
                Catch myerror As MySql.Data.MySqlClient.MySqlException
                    ' The Retry/Cancel answer is not read. Any database error returns False, and
                    ' the rows after it are not checked.
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                    tResponse = False
                    VerifyResult = False
                    Exit Function
                Finally
                    ' This runs on normal completion, after an Exit Function caused by a No
                    ' answer, and after the error path.
                    cn.Dispose()
                End Try
            Else
                ' An empty row coloured DarkSeaGreen does not count as a blank; an empty row of
                ' any other colour sets BlankValues.
                If DGW1.Rows(i).DefaultCellStyle.BackColor <> Color.DarkSeaGreen Then
                    BlankValues = True
                End If
            End If
        Next
        ' Execution reaches this line only when each non-empty row was either in range or
        ' confirmed with Yes.
        Return VerifyResult
    End Function

    ''' <summary>
    ''' Sends two SQL batches over cnWeb, customer details first and then sample results, and
    ''' collects a single summary message shown at the end.
    ''' </summary>
    Private Sub UploadData(ByVal BillNo As String)
        Dim msg As String
        Dim ra As Integer
        lblStatus.Visible = True
        Cursor = Cursors.WaitCursor

        ' GetCustDetails returns SQL text; an empty string skips the customer step.
        Query = GetCustDetails(BillNo)
        ' If the probe fails, nothing is sent, but the bill update and the button changes at the
        ' end still run.
        If IsConnectionAvailable() Then
            Try
                If Query <> "" Then
                    cnWeb.Open()
                    Dim cmd As New MySqlCommand(Query, cnWeb)
                    ra = cmd.ExecuteNonQuery
                    ' Only a positive affected-row count counts as success; zero rows shows its
                    ' own box and leaves msg unset.
                    If ra > 0 Then msg = "Customer Details" _
                        Else MsgBox("Error Uploading Customer Details")
                    cnWeb.Close()
                End If

            Catch myerror As MySql.Data.MySqlClient.MySqlException
                MessageBox.Show(myerror.Message, "Error Connection", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
            Finally
                cnWeb.Dispose()
            End Try

            'Upload Test Results

            Query = GetSampleDetails(BillNo)
            ' The sample step runs even when the customer step failed or was skipped.
            Try

                cnWeb.Open()
                Dim cmd As New MySqlCommand(Query, cnWeb)
                ra = cmd.ExecuteNonQuery
                ' When both steps succeed, the text reads "Customer Details, Test Results
                ' Successfully Uploaded to Website". If the customer step did not set msg, it
                ' begins with the comma.
                If ra > 0 Then msg += ", Test Results Successfully Uploaded to Website" _
                     Else msg = "Error Uploading Results"
                cnWeb.Close()

            Catch myerror As MySql.Data.MySqlClient.MySqlException
                MessageBox.Show(myerror.Message, "Error Connection", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
            Finally
                cnWeb.Dispose()
                ' After an exception, msg can still be empty, so a generic text is used; a box is
                ' shown for every outcome of the sample step.
                If msg = "" Then msg = "Error uploading Result"
                MsgBox(msg)
            End Try
        Else
            MsgBox("Network Connection Not Availiable. Please rectify and retry")
        End If

        lblStatus.Visible = False
        ' The status "7" update uses TxtSid.Text, not the BillNo argument, and runs on every path,
        ' including no network and failed uploads.
        UpdateBill(TxtSid.Text, "7")
        BtnSms.Enabled = True
        Button1.Enabled = True
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Returns True only when a request to a fixed web address gets a response. GetResponse throws
    ''' on network failures and on HTTP error statuses, and every exception gives False.
    ''' </summary>
    Public Function IsConnectionAvailable() As Boolean
        Dim objUrl As New System.Uri("http://www.lab-portal.example/")
        ' Setup WebRequest
        Dim objWebReq As System.Net.WebRequest
        objWebReq = System.Net.WebRequest.Create(objUrl)
        Dim objResp As System.Net.WebResponse
        Try
            ' Get Response
            objResp = objWebReq.GetResponse
            ' Close response
            objResp.Close()
            objWebReq = Nothing
            Return True
        Catch ex As Exception
            ' Error, exit
            objWebReq = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mails the report PDF to EmailID, then deletes the file and hides StatusPanel whether sending
    ''' succeeds or fails.
    ''' </summary>
    Private Sub PDFSendMail()
        Dim MyMail As New MailMessage()
        Dim SMTP As New SmtpClient(mdiform.EmailServer)
        Try
            ' SSL is on only for the exact lowercase text "yes"; "Yes" turns it off.
            If mdiform.SSLEnabled = "yes" Then
                SMTP.EnableSsl = True
            Else
                SMTP.EnableSsl = False
            End If

            SMTP.Port = mdiform.SMTPPort
            ' The subject uses CusName, while the attachment path below uses CustomerName.
            MyMail.Subject = CusName & "_Report_" & TxtSid.Text
            MyMail.From = New MailAddress(mdiform.FromEmail, mdiform.LabName)
            SMTP.Credentials = New System.Net.NetworkCredential(mdiform.FromEmail, mdiform.EmailPassword)
            MyMail.To.Add(EmailID)
            MyMail.Body = "Please see the attached Test Report from " & mdiform.LabName
            ' The path is CustomerName with "/" and "\" removed, then "_", TxtSid and ".pdf".
            ' Example: "A/B" and "105" give "AB_105.pdf". A missing file throws here and goes to
            ' the catch.
            MyMail.Attachments.Add(New System.Net.Mail.Attachment(Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "") & "_" & TxtSid.Text & ".pdf"))
            SMTP.Send(MyMail)
            SMTP.Dispose()
            ' The attachments are disposed before File.Delete so the attachment stream no longer
            ' holds the file open.
            MyMail.Attachments.Dispose()
            MyMail.Dispose()
            File.Delete(Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "") & "_" & TxtSid.Text & ".pdf")

            StatusPanel.Visible = False
        Catch msg As Exception
            ' The full exception text is shown, and then the same cleanup runs, so a failed send
            ' also removes the PDF.
            MsgBox(msg.ToString)
            MyMail.Attachments.Dispose()
            SMTP.Dispose()
            MyMail.Dispose()
            File.Delete(Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "") & "_" & TxtSid.Text & ".pdf")

            StatusPanel.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Enables buttons according to the bill's status. Every button except btnPrint is reset first.
    ''' As a result, btnPrint keeps its previous state for statuses other than 3, 6, 6a and 7, and
    ''' for status 3 when PrintLock is neither "yes" nor "no". Print and Print This Page follow it.
    ''' </summary>
    Public Sub LoadStatus()
        ' Button7 is enabled before the query and no later line disables it.
        Button7.Enabled = True
        BtnUpload.Enabled = False
        Button3.Enabled = False
        Button2.Enabled = False
        BtnEmail.Enabled = False
        BtnSms.Enabled = False
        Button1.Enabled = False
        BtnApprove.Enabled = False
        btnSmsLink.Enabled = False
        BtnOnline.Enabled = False

        ' Reads the bill's status from the Bill table in the client's schema.
        Query = "SELECT `Status` FROM `" & mdiform.ClientID & "`.`Bill` where `BillNo`=@BillNo "

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' The bill number is trimmed, so surrounding spaces in TxtSid do not stop a match.
            cmd.Parameters.AddWithValue("@BillNo", Trim(TxtSid.Text))
            Dim SIDfields(2) As String
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read()
                    ' The status is stored on mdiform. If no row matches, BillStatus keeps its
                    ' previous value and only the resets above apply.
                    mdiform.BillStatus = read("STATUS")
                    If mdiform.BillStatus = "2" Or mdiform.BillStatus = "5" _
                        Then BtnApprove.Enabled = True
                    ' PrintLock is compared after ToLower, so "Yes" and "YES" also count;
                    ' NeverEdit below is compared exactly.
                    If mdiform.BillStatus = "3" And mdiform.PrintLock.ToLower = "no" Then btnPrint.Enabled = True
                    If mdiform.BillStatus = "3" And mdiform.PrintLock.ToLower = "yes" Then btnPrint.Enabled = False

                    If mdiform.BillStatus = "6" Or mdiform.BillStatus = "6a" Or mdiform.BillStatus = "7" Then
                        btnPrint.Enabled = True
                        BtnUpload.Enabled = True
                        BtnEmail.Enabled = True
                        Button7.Enabled = True
                        BtnSms.Enabled = True
                        Button1.Enabled = True
                    End If

                    ' Statuses 8 and 9 also enable the link and online buttons. They do not touch
                    ' btnPrint, which keeps its earlier state.
                    If mdiform.BillStatus = "8" Or mdiform.BillStatus = "9" Then
                        BtnSms.Enabled = True
                        Button1.Enabled = True
                        BtnUpload.Enabled = True
                        BtnEmail.Enabled = True
                        Button7.Enabled = True
                        BtnApprove.Enabled = False
                        btnSmsLink.Enabled = True
                        BtnOnline.Enabled = True
                    End If

                    'STEP UP SECURITY
                    If mdiform.BillStatus = "3" And mdiform.NeverEdit = "yes" Then BtnApprove.Enabled = False
                    ' When NeverEdit is exactly "yes", approval is forced off for statuses 3, 6
                    ' and 6a.
                    If mdiform.BillStatus = "6" And mdiform.NeverEdit = "yes" Then BtnApprove.Enabled = False
                    If mdiform.BillStatus = "6a" And mdiform.NeverEdit = "yes" Then BtnApprove.Enabled = False

                End While
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            ' After a database error, the buttons stay in their reset state; the two preview
            ' buttons below still copy btnPrint.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

        Finally
            cn.Dispose()
        End Try
        ' The preview's two print buttons follow the view button.
        Button3.Enabled = btnPrint.Enabled
        Button2.Enabled = btnPrint.Enabled

    End Sub

End Class
