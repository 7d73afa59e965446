' Handles the tech form's buttons and grid keys for CBC filling, result history, preview paging,
' printing, approval, SMS, email and PDF upload. The handlers share form-level state such as
' PrintSingle, PrintPage, ShowHead, ReptoDr and EmailID. They set it before calling PdfReport,
' PDFSendMail or PrintDocument1.Print, so those routines run in the chosen mode. Most
' report-delivery actions first check mdiform.Features and stop with a message when it is "1".
' Bill status codes are read from mdiform.BillStatus and written through UpdateBill, and each
' write is followed by LoadStatus and mdiform.PopulateTree so the screen and tree show the new
' state.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With automatic CBC set to "yes" and CheckCBCBill returning True, opens FrmCBC on the current
    ''' bill number. Otherwise it fills CBC results straight into the grid, using CBCTests to map a
    ''' test name in column 1 to the key passed to GetCBCValues.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCBC.Click
        If mdiform.AutoCBC = "yes" And CheckCBCBill() = True Then
            Dim cbc = FrmCBC
            cbc.WindowState = FormWindowState.Normal
            cbc.Show()
            cbc.TxtBill.Text = TxtSid.Text
            cbc.BringToFront()
            cbc = Nothing
        Else
            For Each row In DGW1.Rows
                ' Only rows whose result cell (column 2) is blank are filled, so values the user
                ' already typed are kept.
                If CBCTests.ContainsKey(row.cells(1).value) And Trim(row.cells(2).value) = "" Then
                    row.cells(2).value = GetCBCValues(CBCTests.Item(row.cells(1).value))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' F4 runs the calculation. Enter on the last row moves focus to Save. On other rows, Enter
    ''' queues a second Enter when the next row is coloured DarkSeaGreen or LightSkyBlue, so the
    ''' cursor passes over that row.
    ''' </summary>
    Private Sub DGW1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyDown
        If e.KeyCode = Keys.F4 Then
            BtnCalc.PerformClick()
        End If
        If e.KeyCode = Keys.Enter Then

            If DGW1.CurrentRow.Index = DGW1.Rows.Count - 1 Then
                BtnSave.Focus()
            Else
                If (DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.DarkSeaGreen _
                Or DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.LightSkyBlue) Then
                    SendKeys.Send("{enter}")
                End If
            End If

        End If
    End Sub
    Private Sub BtnCalc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BtnCalc.KeyDown


    End Sub
    ''' <summary>
    ''' Looks up the customer of the current bill, lists that customer's other bills newest first,
    ''' then collects each bill's value for the test in the current grid row into LstHistory.
    ''' </summary>
    Private Sub ShowHistory()
        Dim custID As String = ""
        Query = "SELECT cID FROM `" & mdiform.ClientID & "`.`bill` WHERE (BillNo like @BillNo )"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' If several rows match, the cID from the last row read is the one used.
                    custID = Trim(read("cID"))
                End While
            Else
                MsgBox("No Customer Found")
            End If

            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The current bill is excluded, so only earlier or other bills of the same customer
        ' appear.
        Query = "SELECT BillNo, date(`Date`) as Date FROM `" & mdiform.ClientID & "`.`bill` WHERE BillNo <> @BillNo and cID=@cID order by `BillNo` desc;"
        Try

            cn.Open()
            Dim Bills As New ArrayList

            Dim cmd1 As MySqlCommand = New MySqlCommand(Query, cn)
            cmd1.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            cmd1.Parameters.AddWithValue("@cID", custID)
            read = cmd1.ExecuteReader
            If read.HasRows Then
                While read.Read
                    Bills.Add(read("BillNo") & " - " & read("Date"))

                End While
            Else
                ' With no other bills the method returns here, and LstHistory is neither cleared
                ' nor hidden.
                Exit Sub
            End If
            read.Close()

            Dim TestName As String = DGW1.CurrentRow.Cells(1).Value
            Dim valueExist As Boolean = False

            LstHistory.Items.Clear()
            For Each bill In Bills

                Query = "SELECT `Value`,`TestID` FROM `" & mdiform.ClientID & "`.`Tests` WHERE BillNo =@BillNo and TestName=@TestName;"
                cmd1 = New MySqlCommand(Query, cn)
                ' Each list entry looks like "1045 - <date>". InStr finds the first space at
                ' position 5, so Mid returns "1045 ", the bill number with its trailing space.
                cmd1.Parameters.AddWithValue("@BillNo", Mid(bill, 1, InStr(bill, " ")))
                cmd1.Parameters.AddWithValue("@TestName", DGW1.CurrentRow.Cells(1).Value)
                read = cmd1.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        ' Rows whose TestID begins with "G" are left out of the history list.
                        If Not Mid(read("TestID"), 1, 1) = "G" Then
                            LstHistory.Items.Add(bill & " - Value = " & read("Value"))
                            valueExist = True
                        End If
                    End While
                End If
                read.Close()
            Next
            ' The box is shown only when at least one value was found. It gets a fixed height and
            ' is placed by Show_HistoryBox at the current row, column 1.
            If valueExist Then
                LstHistory.Height = 162
                Show_HistoryBox(DGW1.CurrentRow.Index, 1)
                LstHistory.Visible = True
            Else
                LstHistory.Visible = False
            End If
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Sends the current row's result as a single SMS, but only for approved bills, meaning status
    ''' "6" or "7".
    ''' </summary>
    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If mdiform.Features = "1" Then
            MsgBox("   This Advanced Feature Not Availiable." _
            & vbCrLf & "   Please Upgrade The Software To Get This Feature" _
            & vbCrLf & vbCrLf & "   Contact : 0123 45 67 89, 0123 456 789", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
            Exit Sub
        End If

        If mdiform.BillStatus = "6" Or mdiform.BillStatus = "7" Then
            SMSStatus.SMSBillNo = TxtSid.Text
            mdiform.SMSType = "SINGLE"
            If DGW1.CurrentRow.Cells(2).Value <> "" Then
                ' Joins test name, value, unit (column 4) and range (column 5), for example "Hb
                ' value is :", a line break, "13.5 g/dL", a line break and " (Normal Range -
                ' 12-16)".
                mdiform.SMSResult = DGW1.CurrentRow.Cells(1).Value + " value is : " + vbCrLf + DGW1.CurrentRow.Cells(2).Value + " " + DGW1.CurrentRow.Cells(4).Value + vbCrLf + " (Normal Range - " + DGW1.CurrentRow.Cells(5).Value + ")"
                SMSStatus.Show()
            Else
                MsgBox("Please Select the Test Name to Send")
            End If

        Else
            MsgBox("The Results are Not Approved. Please Approve", MsgBoxStyle.Information)
        End If


    End Sub

    ''' <summary>
    ''' Moves the preview back one page. StartPage is zero-based while PrintPage and the label are
    ''' one-based, so StartPage 2 becomes 1, PrintPage becomes 2 and the label reads "Page 2 of N
    ''' Pages".
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If PrintPreviewControl1.StartPage > 0 Then

            PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage - 1

            PrintPage = PrintPreviewControl1.StartPage + 1
            lblPages.Text = "Page " & PrintPreviewControl1.StartPage + 1 & " of " & TotalPages & " Pages"

        End If
    End Sub

    ''' <summary>
    ''' Moves the preview forward one page, using the same zero-based to one-based numbering as the
    ''' previous-page button.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage + 1
        PrintPage = PrintPreviewControl1.StartPage + 1
        lblPages.Text = "Page " & PrintPreviewControl1.StartPage + 1 & " of " & TotalPages & " Pages"

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If mdiform.Features = "1" Then
            MsgBox("   This Advanced Feature Not Availiable." _
            & vbCrLf & "   Please Upgrade The Software To Get This Feature" _
            & vbCrLf & vbCrLf & "   Contact : 0123 45 67 89, 0123 456 789", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
            Exit Sub
        End If
        ' Builds the report through PdfReport with True, while the email and upload paths pass
        ' False.
        PdfReport(True)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Prints the whole report. It first resets the shared paging state so printing starts from
    ''' page 1 and the first test with no CBC marked as printed.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        LoadStatus()
        mdiform.PopulateTree()
        PrintSingle = False
        StartTest = 0
        PrintPage = 1
        PrintSingle = False
        CBCPrinted = False
        HasCBC = False
        PageSE.Clear()
        ' The preview leaves its own controller on the document (under Mono): print through the standard one.
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController()
        ' With chkPrinter checked the user picks a printer and can cancel. Otherwise the document
        ' goes to its current printer without asking.
        If chkPrinter.Checked Then
            PrintDialog1.Document = PrintDocument1

            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()

            End If
        Else
            PrintDocument1.Print()
        End If
        ' The print run changes the shared paging fields, so the preview is regenerated
        ' afterwards.
        PrintPreviewControl1.InvalidatePreview()


    End Sub

    ''' <summary>
    ''' Status "0" or "2" becomes "3". Any other status except "3" becomes "6", and "3" itself is
    ''' left as it is. In every case the bill date is updated, the status reloaded, printing
    ''' triggered through btnPrint and the tree refreshed.
    ''' </summary>
    Private Sub BtnApprove_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApprove.Click
        If mdiform.BillStatus = "0" Or mdiform.BillStatus = "2" Then
            UpdateBill(TxtSid.Text, "3")
        ElseIf Not mdiform.BillStatus = "3" Then
            UpdateBill(TxtSid.Text, "6")
        End If
        UpdateDate(TxtSid.Text)
        LoadStatus()
        btnPrint.PerformClick()
        mdiform.PopulateTree()


    End Sub

    ''' <summary>
    ''' Emails the report to the patient. ReptoDr is False so SetEmailID takes the address from the
    ''' bill's own record, and the header is always included.
    ''' </summary>
    Private Sub BtnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEmail.Click
        If mdiform.Features = "1" Then
            MsgBox("   This Advanced Feature Not Availiable." _
            & vbCrLf & "   Please Upgrade The Software To Get This Feature" _
            & vbCrLf & vbCrLf & "   Contact : 0123 45 67 89, 0123 456 789", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
            Exit Sub
        End If


        ReptoDr = False
        SetEmailID()
        If Not EmailID = "" Then
            StatusPanel.Visible = True
            stsEmail.Visible = True
            stsPDF.Visible = False
            StatusPanel.BringToFront()
            StatusPanel.Refresh()
            ShowHead = True
            ReptoDr = False
            PdfReport(False)
            PDFSendMail()
        Else
            MsgBox("No Email ID To Send")
        End If

    End Sub
    ''' <summary>
    ''' Reads the bill's EMAIL and NAME from the dayview table over its own connection, built from
    ''' mdiform.IPAddress and MySQLPort rather than the shared cn.
    ''' </summary>
    Public Function SetEmailID() As String

        Dim ServerCn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")

        Try
            ServerCn.Open()
            Dim Query As String = "SELECT EMAIL,NAME FROM `" & mdiform.ClientID & "`.`dayview` WHERE BillNo =@BillNo;"

            Dim cmd As MySqlCommand = New MySqlCommand(Query, ServerCn)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            Dim read As MySqlDataReader = cmd.ExecuteReader()
            If read.HasRows Then

                While read.Read

                    ' When the report goes to a doctor, EmailID is left as the caller set it and
                    ' only CusName is refreshed.
                    If Not ReptoDr Then
                        EmailID = read("EMAIL")
                    End If
                    CusName = read("NAME")
                End While


            End If

            ServerCn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ServerCn.Dispose()
        End Try
        ' If no row matched, EmailID is returned with whatever value it already held.
        Return EmailID
    End Function
    Private Sub ShowHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub


    ''' <summary>
    ''' Prints with PrintSingle set to True, going through the printer dialog only when chkPrinter
    ''' is checked.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        PrintSingle = True
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController()
        If chkPrinter.Checked Then
            PrintDialog1.Document = PrintDocument1

            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()

            End If
        Else
            PrintDocument1.Print()
        End If
        ' The preview is drawn again, all of its pages.
        PrintSingle = False
        PrintPreviewControl1.InvalidatePreview()
        ' Puts the preview back on the page the user was viewing. PrintPage is one-based, hence
        ' the minus one.
        PrintPreviewControl1.StartPage = PrintPage - 1
    End Sub


    ''' <summary>
    ''' Emails the report to the bill's doctor. Features "1" and "2" are refused, only "3" proceeds,
    ''' and any other value does nothing.
    ''' </summary>
    Private Sub btnDrEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrEmail.Click
        If mdiform.Features = "1" Then
            MsgBox("   This Advanced Feature Not Availiable." _
            & vbCrLf & "   Please Upgrade The Software To Get This Feature" _
            & vbCrLf & vbCrLf & "   Contact : 0123 45 67 89, 0123 456 789", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
            Exit Sub
        End If
        If mdiform.Features = "2" Then
            MsgBox("   This Advanced Feature Not Availiable." _
            & vbCrLf & "   Please Upgrade The Software To Get This Feature" _
            & vbCrLf & vbCrLf & "   Contact : 0123 45 67 89, 0123 456 789", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
            Exit Sub
        End If
        If mdiform.Features = "3" Then
            ' The user's answer sets ShowHead, so the PDF is built with or without the header.
            If MsgBox("Do You Want to Send Email With Header ? ", vbCritical + vbYesNo, "Email With Header") = vbNo Then
                ShowHead = False
            Else
                ShowHead = True
            End If

            ' SetEmailID is called with ReptoDr True only to load CusName, so the doctor's address
            ' found below is not overwritten.
            ReptoDr = True
            SetEmailID()


            Dim ServerCn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
            Dim Query As String

            Try
                ServerCn.Open()
                ' The subquery takes the Doctor name stored on the bill and matches it against
                ' Doctors.name.
                Query = "SELECT `Email` FROM `" & mdiform.ClientID & "`.`Doctors` WHERE `name`= (select `Doctor` from `" & mdiform.ClientID & "`.`bill` where `billno`=@BillNo);"
                Dim cmd As MySqlCommand = New MySqlCommand(Query, ServerCn)
                cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
                Dim read As MySqlDataReader = cmd.ExecuteReader()
                If read.HasRows Then

                    While read.Read

                        ' A null or empty doctor email stops the send. Exit Sub inside Try still
                        ' runs Finally, so the connection is disposed.
                        If Not IsDBNull(read("Email")) AndAlso read("Email") <> "" Then
                            EmailID = read("Email")
                        Else
                            MsgBox("No Email Id Found For Doctor")
                            Exit Sub
                        End If

                    End While
                Else
                    MsgBox("No Email Id Found For Doctor")
                    Exit Sub
                End If

                ServerCn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                ServerCn.Dispose()
            End Try

            If Not EmailID = "" Then
                StatusPanel.Visible = True
                StatusPanel.BringToFront()
                stsEmail.Visible = True
                StatusPanel.Refresh()
                PdfReport(False)
                PDFSendMail()
            Else
                MsgBox("No Email ID To Send")

            End If
        End If


    End Sub


    ''' <summary>
    ''' Builds the PDF with header and uploads it. This needs SMSPDFFOLDER to be set first.
    ''' </summary>
    Private Sub BtnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpload.Click
        If mdiform.SMSPDFFOLDER = "" Then
            MsgBox("ONLINE FOLDERS ARE NOT CREATED", MsgBoxStyle.Information)
            Exit Sub
        End If
        StatusPanel.Visible = True
        stsEmail.Visible = False
        stsPDF.Visible = True
        StatusPanel.BringToFront()
        StatusPanel.Refresh()
        ShowHead = True
        ReptoDr = False
        PdfReport(False)
        UpLoadPdf()
        ' Only a successful upload marks the bill with status "9" and refreshes status and tree.
        If UploadStatus = True Then
            UpdateBill(TxtSid.Text, "9")
            LoadStatus()
            mdiform.PopulateTree()
        End If
    End Sub


    ''' <summary>
    ''' Turns bytes into lowercase hex, two characters per byte, padding single digits with "0". For
    ''' example, bytes 10 and 255 give "0aff".
    ''' </summary>
    Private Function BytesToString1(ByVal Input() As Byte) As String
        Dim strInput As New System.Text.StringBuilder(Input.Length * 2)
        For Each B As Byte In Input
            Dim strHex As String = Hex(B).ToLower()
            If strHex.Length = 1 Then strHex = "0" & strHex
            strInput.Append(strHex)
        Next
        Return strInput.ToString()
    End Function
    ''' <summary>
    ''' Returns the file's contents as Base64, or Nothing when the file does not exist. A 3-byte
    ''' file gives 4 characters.
    ''' </summary>
    Private Function GetFContent(ByVal FileName As String) As String
        Dim Input As String = FileName
        Dim result As Object = If(File.Exists(Input), System.Convert.ToBase64String(File.ReadAllBytes(Input)), Nothing)
        Return result
    End Function
End Class
