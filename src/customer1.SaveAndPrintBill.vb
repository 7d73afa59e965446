' Prints a patient bill and a header-only page for a customer form, and saves a bill with its
' tests and receipt to MySQL. btnSaveBill_Click drives the flow. It makes sure the customer exists
' and inserts the Bill and BillReceipt rows. It then writes each grid row through SaveBillTest,
' opening groups with SaveGroupTests while it builds TestsToRequest, and finally prints and clears
' the form. ActBillNumber, IsChild and IsFemail are set first because SaveBillTest and
' PrintDocument1_PrintPage read them. Each database method opens, closes and disposes the shared
' connection cn in turn, and StartTest carries the next grid row from one bill page to the next.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Drawing
Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page of the bill from the form's current controls. The header and the totals are
    ''' drawn on every page, while the grid rows start at StartTest and stop after 16, asking for
    ''' another page when rows remain.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' With no bill number set, nothing is drawn and HasMorePages stays false, so the page
        ' comes out empty.
        If ActBillNumber = "" Then Exit Sub

        Dim x As Single
        ' Each header line is centred by taking half its measured width from half the page width.
        ' Only the text before the first "|" of LabName is used, or the whole name when it has
        ' none.
        x = Convert.ToSingle((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabName.Split("|")(0), hFont).Width / 2))
        e.Graphics.DrawString(mdiform.LabName.Split("|")(0), hFont, System.Drawing.Brushes.Black, x, tMargin + 15)
        x = Convert.ToSingle((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabAddress, pFont).Width / 2))
        e.Graphics.DrawString(mdiform.LabAddress, pFont, System.Drawing.Brushes.Black, x, tMargin + 48)
        x = Convert.ToSingle((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabTel, pFont).Width / 2))
        e.Graphics.DrawString(mdiform.LabTel, pFont, System.Drawing.Brushes.Black, x, tMargin + 68)

        ' The frame spans x 40 to 770. The column lines and the totals below use fixed y values
        ' from 440 to 530 that do not move with tMargin.
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, 40, tMargin + 90, 730, 420)

        e.Graphics.DrawString("BILL NO", pFont, System.Drawing.Brushes.Black, 40, tMargin + 100)
        e.Graphics.DrawString("Name", pFont, System.Drawing.Brushes.Black, 40, tMargin + 120)
        e.Graphics.DrawString("Ref.Dr.", pFont, System.Drawing.Brushes.Black, 40, tMargin + 140)
        e.Graphics.DrawString(":", pFont, System.Drawing.Brushes.Black, 110, tMargin + 100)
        e.Graphics.DrawString(":", pFont, System.Drawing.Brushes.Black, 110, tMargin + 120)
        e.Graphics.DrawString(":", pFont, System.Drawing.Brushes.Black, 110, tMargin + 140)
        e.Graphics.DrawString(ActBillNumber, bFont, System.Drawing.Brushes.Black, 126, tMargin + 100)
        e.Graphics.DrawString(CusName.Text, bFont, System.Drawing.Brushes.Black, 126, tMargin + 120)
        e.Graphics.DrawString(cbodr.Text, pFont, System.Drawing.Brushes.Black, 126, tMargin + 140)

        e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), pFont, System.Drawing.Brushes.Black, 550, tMargin + 100)
        e.Graphics.DrawString("Age/Sex ", pFont, System.Drawing.Brushes.Black, 550, tMargin + 120)

        Dim d, e1, f As String
        If male.Checked Then e1 = "Male" Else e1 = "Female"
        ' Age prints only when it reads as non-zero, and the month text follows it with no
        ' separator. For example, age "0" and month "6" give ":  6/Male".
        If Val(Trim(CusAge.Text)) <> 0 Then d = Trim(CusAge.Text) Else d = ""
        If Trim(CusMonth.Text) <> "" Then f = Trim(CusMonth.Text) Else f = ""
        ' This handler only ever sets IsChild true. An empty or non-numeric age reads as 0 through
        ' Val and so also sets it.
        If Val(CusAge.Text) <= 10 Then IsChild = True
        e.Graphics.DrawString(":  " & d & f & "/" & e1, pFont, System.Drawing.Brushes.Black, 610, tMargin + 120)

        e.Graphics.DrawString("PID NO", pFont, System.Drawing.Brushes.Black, 550, tMargin + 140)
        e.Graphics.DrawString(":  " & CusID.Text, pFont, System.Drawing.Brushes.Black, 610, tMargin + 140)

        e.Graphics.DrawLine(System.Drawing.Pens.Black, 40, tMargin + 170, 770, tMargin + 170)

        e.Graphics.DrawString("SN", bFont, System.Drawing.Brushes.Black, 55, tMargin + 175)
        ' The column lines run from tMargin + 170 down to the fixed y 440, where the totals line
        ' is drawn.
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 110, tMargin + 170, 110, 440)
        e.Graphics.DrawString("TEST NAME", bFont, System.Drawing.Brushes.Black, 130, tMargin + 175)
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 600, tMargin + 170, 600, 440)
        e.Graphics.DrawString("AMOUNT", bFont, System.Drawing.Brushes.Black, 655, tMargin + 175)
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 40, tMargin + 200, 770, tMargin + 200)
        x = Convert.ToSingle((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabTime, bFont).Width / 2))
        e.Graphics.DrawString(mdiform.LabTime, bFont, System.Drawing.Brushes.Black, x, 550)

        ' sn is advanced before each row is drawn, so the first row lands at tMargin + 190 +
        ' DHeight, which is below the heading line at tMargin + 200 for every DHeight chosen here.
        Dim sn As Integer = tMargin + 190
        Dim DHeight As Integer
        ' Row spacing depends on the number of tests: under 6 rows use 25, 6 to 9 use 18, and 10
        ' or more use 15, so 16 rows on a page stay above the line at 440.
        If DGW1.RowCount < 6 Then DHeight = 25 Else If DGW1.RowCount >= 6 And DGW1.RowCount < 10 Then DHeight = 18 Else DHeight = 15
        Dim Counter As Integer = 0

        ' Rows start at StartTest, which btnSaveBill_Click resets to 0 before each copy. Cell 1
        ' goes under SN, cell 2 is the test name, and cell 3 is the amount, right-aligned to x 720
        ' by subtracting its measured width.
        For t As Integer = StartTest To DGW1.RowCount - 1
            Counter += 1
            sn = sn + DHeight
            e.Graphics.DrawString(DGW1.Rows(t).Cells(1).Value, pFont, System.Drawing.Brushes.Black, 60, sn)
            e.Graphics.DrawString(DGW1.Rows(t).Cells(2).Value, pFont, System.Drawing.Brushes.Black, 130, sn)
            e.Graphics.DrawString(DGW1.Rows(t).Cells(3).Value, pFont, System.Drawing.Brushes.Black, 720 - e.Graphics.MeasureString((DGW1.Rows(t).Cells(3).Value), pFont).Width, sn)

            ' After the 16th row of a page, if rows remain, the next row index is kept in
            ' StartTest and another page is requested. For example, 20 rows print rows 0 to 15 on
            ' page one and 16 to 19 on page two. The last row never asks for a new page, so
            ' exactly 16 rows fit on one page.
            If Counter >= 16 AndAlso t < DGW1.RowCount - 1 Then
                Counter = 0
                StartTest = t + 1
                e.HasMorePages = True
                Exit For
            End If
        Next

        ' This line and the totals below are drawn on every page, not only on the last one.
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 40, 440, 770, 440)

        sn = 450
        e.Graphics.DrawString("Total", bFont, System.Drawing.Brushes.Black, 510, sn)
        e.Graphics.DrawString(":", bFont, System.Drawing.Brushes.Black, 590, sn)
        e.Graphics.DrawString(TxtTotal.Text, bFont, System.Drawing.Brushes.Black, 720 - e.Graphics.MeasureString(TxtTotal.Text, bFont).Width, sn)

        ' With a discount, Discount and G.Total take the right column, and Advance and Balance
        ' move to a left column split off by a line at x 400. Without one, Advance and Balance sit
        ' under Total on the right.
        If Val(TxtDiscount.Text) > 0 Then
            e.Graphics.DrawString("Discount", bFont, System.Drawing.Brushes.Black, 510, sn + 25)
            e.Graphics.DrawString(":", bFont, System.Drawing.Brushes.Black, 590, sn + 25)
            e.Graphics.DrawString(TxtDiscount.Text, bFont, System.Drawing.Brushes.Black, 720 - e.Graphics.MeasureString(TxtDiscount.Text, bFont).Width, sn + 25)

            e.Graphics.DrawString("G.Total", bFont, System.Drawing.Brushes.Black, 510, sn + 50)
            e.Graphics.DrawString(":", bFont, System.Drawing.Brushes.Black, 590, sn + 50)
            e.Graphics.DrawString(GTotal.Text, bFont, System.Drawing.Brushes.Black, 720 - e.Graphics.MeasureString(GTotal.Text, bFont).Width, sn + 50)

            e.Graphics.DrawString("Advance", bFont, System.Drawing.Brushes.Black, 150, sn + 25)
            e.Graphics.DrawString(":", bFont, System.Drawing.Brushes.Black, 230, sn + 25)
            ' Advance is cash plus card. Commas are stripped first because Val stops at the first
            ' character it cannot read: Val("1,500.00") is 1, while "1500.00" plus "250.00" gives
            ' 1750, shown with two decimals.
            e.Graphics.DrawString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), bFont, System.Drawing.Brushes.Black, 360 - e.Graphics.MeasureString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), pFont).Width, sn + 25)
            e.Graphics.DrawString("Balance", bFont, System.Drawing.Brushes.Black, 150, sn + 50)
            e.Graphics.DrawString(":", bFont, System.Drawing.Brushes.Black, 230, sn + 50)
            e.Graphics.DrawString(TxtBalance.Text, bFont, System.Drawing.Brushes.Black, 360 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, sn + 50)

            e.Graphics.DrawLine(System.Drawing.Pens.Black, 400, 440, 400, 530)
        Else
            e.Graphics.DrawString("Advance", bFont, System.Drawing.Brushes.Black, 510, sn + 25)
            e.Graphics.DrawString(":", bFont, System.Drawing.Brushes.Black, 590, sn + 25)
            e.Graphics.DrawString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), bFont, System.Drawing.Brushes.Black, 720 - e.Graphics.MeasureString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), pFont).Width, sn + 25)
            e.Graphics.DrawString("Balance", bFont, System.Drawing.Brushes.Black, 510, sn + 50)
            e.Graphics.DrawString(":", bFont, System.Drawing.Brushes.Black, 590, sn + 50)
            e.Graphics.DrawString(TxtBalance.Text, bFont, System.Drawing.Brushes.Black, 720 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, sn + 50)

        End If
        ' Printed By and the technician are drawn at the left of the totals rows, at y 450 and
        ' 465.
        e.Graphics.DrawString("Printed By :", sFont, System.Drawing.Brushes.Black, 50, sn)
        e.Graphics.DrawString(mdiform.Technician, sFont, System.Drawing.Brushes.Black, 50, sn + 15)
        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub

    ''' <summary>
    ''' Prints PrintDocument2 on the bill printer in A5 portrait. When the printer lists no paper
    ''' named exactly "A5", its current paper size is kept.
    ''' </summary>
    Private Sub BtnQuote_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuote.Click
        PrintDocument2.PrinterSettings.PrinterName = mdiform.BillPrinter
        For i = 0 To PrintDocument2.PrinterSettings.PaperSizes.Count - 1
            If PrintDocument2.PrinterSettings.PaperSizes(i).PaperName = "A5" Then
                PrintDocument2.DefaultPageSettings.PaperSize = PrintDocument2.PrinterSettings.PaperSizes(i)
                Exit For
            End If
        Next

        PrintDocument2.DefaultPageSettings.Landscape = False
        PrintDocument2.Print()
    End Sub

    ''' <summary>
    ''' Draws a single page with only the lab heading and the patient details, and draws nothing
    ''' when CusName is empty. Items are centred on x 300 and the footer on x 290, not on the page
    ''' width.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        If CusName.Text <> "" Then
            Dim X As Single
            ' Unlike the bill page, the whole LabName is printed here, "|" included.
            X = Convert.ToSingle(300 - (e.Graphics.MeasureString(mdiform.LabName, NFont).Width / 2))
            e.Graphics.DrawString(mdiform.LabName, NFont, System.Drawing.Brushes.Black, X, tMargin)
            X = Convert.ToSingle(300 - (e.Graphics.MeasureString(mdiform.LabAddress, pFont).Width / 2))
            e.Graphics.DrawString(mdiform.LabAddress, pFont, System.Drawing.Brushes.Black, X, tMargin + 25)
            X = Convert.ToSingle(300 - (e.Graphics.MeasureString(mdiform.LabTel, pFont).Width / 2))
            e.Graphics.DrawString(mdiform.LabTel, pFont, System.Drawing.Brushes.Black, X, tMargin + 45)

            e.Graphics.DrawRectangle(System.Drawing.Pens.Black, 40, tMargin + 70, 480, 640)
            e.Graphics.DrawString("PID NO", pFont, System.Drawing.Brushes.Black, 40, tMargin + 80)
            e.Graphics.DrawString("Name", pFont, System.Drawing.Brushes.Black, 40, tMargin + 100)
            e.Graphics.DrawString("Ref.Dr.", pFont, System.Drawing.Brushes.Black, 40, tMargin + 120)
            e.Graphics.DrawString(":", pFont, System.Drawing.Brushes.Black, 90, tMargin + 80)
            e.Graphics.DrawString(":", pFont, System.Drawing.Brushes.Black, 90, tMargin + 100)
            e.Graphics.DrawString(":", pFont, System.Drawing.Brushes.Black, 90, tMargin + 120)
            e.Graphics.DrawString(CusID.Text, bFont, System.Drawing.Brushes.Black, 96, tMargin + 80)
            e.Graphics.DrawString(CusName.Text, bFont, System.Drawing.Brushes.Black, 96, tMargin + 100)
            e.Graphics.DrawString(cbodr.Text, pFont, System.Drawing.Brushes.Black, 96, tMargin + 120)

            e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), pFont, System.Drawing.Brushes.Black, 350, tMargin + 80)
            e.Graphics.DrawString("Age/Sex ", pFont, System.Drawing.Brushes.Black, 350, tMargin + 100)

            Dim d, e1, f As String
            If male.Checked Then e1 = "Male" Else e1 = "Female"
            If Val(Trim(CusAge.Text)) <> 0 Then d = Trim(CusAge.Text) Else d = ""
            If Trim(CusMonth.Text) <> "" Then f = Trim(CusMonth.Text) Else f = ""
            If Val(CusAge.Text) <= 10 Then IsChild = True
            ' There is no space after the colon here, for example ":25/Female".
            e.Graphics.DrawString(":" & d & f & "/" & e1, pFont, System.Drawing.Brushes.Black, 410, tMargin + 100)

            e.Graphics.DrawLine(System.Drawing.Pens.Black, 40, tMargin + 140, 520, tMargin + 140)

            X = Convert.ToSingle(290 - (e.Graphics.MeasureString("CLINIC | LAB | PHARMACY", bFont).Width / 2))
            e.Graphics.DrawString("CLINIC | LAB | PHARMACY", bFont, System.Drawing.Brushes.Black, X, 760)
            e.Graphics.PageUnit = GraphicsUnit.Inch
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs BtnSave's Click handlers as if the user had clicked that button.
    ''' </summary>
    Private Sub btnSaveCus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveCus.Click
        BtnSave.PerformClick()
    End Sub

    ''' <summary>
    ''' Saves the customer when new, then the bill under the number shown, its tests (groups
    ''' expanded) and the day's receipt; prints as the options ask, refreshes the day list and
    ''' clears the form for the next patient.
    ''' </summary>
    Private Sub btnSaveBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBill.Click
        ' A bill needs at least one grid row, and the user is sent back to the test entry box.
        If DGW1.Rows.Count = 0 Then
            MsgBox("Please add the tests")
            TxtTests.Focus()
            Exit Sub
        End If
        ' A new customer is saved through the customer Save handler first. If the ID still isn't
        ' found afterwards, no bill is written.
        If Not IdExist(CusID.Text) Then BtnSave_Click(BtnSave, e)
        If Not IdExist(CusID.Text) Then Exit Sub

        ' These are set before any test is saved, because SaveBillTest writes under ActBillNumber
        ' and picks the range from IsChild and IsFemail.
        ActBillNumber = lblBillNo.Text
        IsFemail = female.Checked
        IsChild = Val(CusAge.Text) <= 10
        ' Only the exact text "0.00" counts as paid, as FrmBill reads the balance.
        Dim Status As String = "0"
        If TxtBalance.Text = "0.00" Then Status = "1"

        ' Saved depends on the Bill insert alone. If the BillReceipt insert then fails, the error
        ' is shown, but the tests are still saved and the bill is still printed.
        Dim Saved As Boolean = False
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Bill`(`BillNo`,`Date`,`cID`,`Doctor`,`Amount`,`Discount`,`Status`)VALUES(@BillNo,@Date,@cID,@Doctor,@Amount,@Discount,@Status)"
        Try
            cn.Open()
            Dim command As MySqlCommand = New MySqlCommand(Query, cn)
            command.Parameters.AddWithValue("@BillNo", ActBillNumber)
            ' Bill stores the date with its time of day, while BillReceipt below stores only the
            ' day.
            command.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
            command.Parameters.AddWithValue("@cID", CusID.Text)
            command.Parameters.AddWithValue("@Doctor", cbodr.Text)
            ' Convert.ToDecimal parses the box text by the current culture, and Str writes it back
            ' with a "." decimal point. Only MySqlException is caught, so text that cannot be
            ' parsed raises past this handler.
            command.Parameters.AddWithValue("@Amount", Str(Convert.ToDecimal(TxtTotal.Text)))
            command.Parameters.AddWithValue("@Discount", Str(Convert.ToDecimal(TxtDiscount.Text)))
            command.Parameters.AddWithValue("@Status", Status)
            Saved = command.ExecuteNonQuery() > 0

            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`BillReceipt`(`Date`,`Tech`,`cID`,`Amount`,`Discount`,`Balance`,`Card`,`Recieved`,`BillNo`)VALUES(@Date,@Tech,@cID,@Amount,@Discount,@Balance,@Card,@Recieved,@BillNo)"
            command = New MySqlCommand(Query, cn)
            command.Parameters.AddWithValue("@Date", Format(Now, "yyyy-MM-dd"))
            command.Parameters.AddWithValue("@Tech", mdiform.TechID)
            command.Parameters.AddWithValue("@cID", CusID.Text)
            command.Parameters.AddWithValue("@Amount", Str(Convert.ToDecimal(TxtTotal.Text)))
            command.Parameters.AddWithValue("@Discount", Str(Convert.ToDecimal(TxtDiscount.Text)))
            command.Parameters.AddWithValue("@Balance", Str(Convert.ToDecimal(TxtBalance.Text)))
            command.Parameters.AddWithValue("@Card", Str(Convert.ToDecimal(txtCard.Text)))
            command.Parameters.AddWithValue("@Recieved", Str(Convert.ToDecimal(txtAdv.Text)))
            command.Parameters.AddWithValue("@BillNo", ActBillNumber)
            command.ExecuteNonQuery()
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            ' Dispose in Finally closes cn even when an exception skipped cn.Close.
            cn.Dispose()
        End Try
        If Not Saved Then Exit Sub

        ' The tests as the test request form lists them: "name^G" for a group, "name^T" for a test.
        TestsToRequest = ""
        For Each r As DataGridViewRow In DGW1.Rows
            ' A group row's cell 0 holds "G" and the group number. Its heading is saved with the
            ' row's rate, and then its members are written starting at level 1.
            If Mid(r.Cells(0).Value, 1, 1) = "G" Then
                TestsToRequest = TestsToRequest & "|" & SaveBillTest(r.Cells(0).Value, r.Cells(3).Value) & "^G"
                SaveGroupTests(Mid(r.Cells(0).Value, 2), 1)
            Else
                TestsToRequest = TestsToRequest & "|" & SaveBillTest(r.Cells(0).Value, r.Cells(3).Value) & "^T"
            End If
        Next
        ' Mid from 2 drops the leading "|", so "|A^G|B^T" becomes "A^G|B^T". A name that was not
        ' found still adds an entry, with an empty name.
        TestsToRequest = Mid(TestsToRequest, 2)

        If ChkPrint.Checked Then
            ' "Single Print" unchecked (DuplicateBill) prints the bill twice.
            For copy As Integer = 1 To If(chkBill.Checked, 1, 2)
                If PrnLaser.Checked Then
                    ' StartTest goes back to 0 for each copy, because the page handler leaves it
                    ' at the first row of the last page.
                    StartTest = 0
                    PrintDocument1.PrinterSettings.PrinterName = mdiform.BillPrinter
                    For i = 0 To PrintDocument1.PrinterSettings.PaperSizes.Count - 1
                        If PrintDocument1.PrinterSettings.PaperSizes(i).PaperName = "A5" Then
                            PrintDocument1.DefaultPageSettings.PaperSize = PrintDocument1.PrinterSettings.PaperSizes(i)
                            Exit For
                        End If
                    Next
                    ' The bill page is drawn 770 wide and 550 high: A5 turned on its side.
                    PrintDocument1.DefaultPageSettings.Landscape = True
                    ' Print runs the PrintPage handler before it returns, so the form still holds
                    ' this patient's data while each page is drawn. That is why clearing comes
                    ' only after all printing.
                    PrintDocument1.Print()
                Else
                    PrintSmall()
                End If
            Next
        End If
        ' TestsToRequest is complete by this point, before the test request is printed in A5
        ' portrait.
        If chkTestRequest.Checked Then
            PrintDocument3.PrinterSettings.PrinterName = mdiform.BillPrinter
            For i = 0 To PrintDocument3.PrinterSettings.PaperSizes.Count - 1
                If PrintDocument3.PrinterSettings.PaperSizes(i).PaperName = "A5" Then
                    PrintDocument3.DefaultPageSettings.PaperSize = PrintDocument3.PrinterSettings.PaperSizes(i)
                    Exit For
                End If
            Next
            PrintDocument3.DefaultPageSettings.Landscape = False
            PrintDocument3.Print()
        End If

        mdiform.PopulateTree()

        ' The form is reset for the next patient. The grid is emptied, the money boxes go back to
        ' "0.00", the test box returns to its start position, and a new customer number is loaded.
        clear()
        DGW1.Rows.Clear()
        TxtTests.Left = 72
        TxtTests.Top = 245
        TxtTotal.Text = "0.00"
        TxtDiscount.Text = "0.00"
        txtAdv.Text = "0.00"
        txtCard.Text = "0.00"
        GTotal.Text = "0.00"
        TxtBalance.Text = "0.00"
        LoadNextCIDNumber()
    End Sub

    ''' <summary>
    ''' Writes one Tests row of bill ActBillNumber and returns its name: ID "G" and a number is a
    ''' group heading, any other ID a test from TestDetails with the range for the patient (child,
    ''' female, else the normal range).
    ''' </summary>
    Private Function SaveBillTest(ByVal ID As String, ByVal Rate As String) As String
        ' Everything stays empty when no row matches. In that case nothing is inserted and "" is
        ' returned.
        Dim TestName As String = ""
        Dim Section As String = ""
        Dim Unit As String = ""
        Dim Range As String = ""
        Dim Method As String = ""
        ' A "G" ID looks up the group by the number after the G, while any other ID is matched
        ' whole against TestID.
        If Mid(ID, 1, 1) = "G" Then
            Query = "SELECT `GroupName` as `Name`, `Section` FROM `" & mdiform.ClientID & "`.`testgroup` WHERE `ID` = @ID;"
        Else
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestDetails` WHERE `TestID` = @ID;"
        End If
        Try
            cn.Open()
            Dim command As MySqlCommand = New MySqlCommand(Query, cn)
            command.Parameters.AddWithValue("@ID", If(Mid(ID, 1, 1) = "G", Mid(ID, 2), ID))
            read = command.ExecuteReader
            If read.Read Then
                TestName = Trim(read("Name"))
                Section = Trim(read("Section"))
                If Mid(ID, 1, 1) <> "G" Then
                    Unit = Trim(read("Units"))
                    Method = Trim(read("Methord"))
                    Range = Trim(read("NormalRanges"))
                    ' The child range wins over the female one, and each is used only when its
                    ' text is not blank. For example, a girl of 8 whose test has NormalC blank and
                    ' NormalF filled gets the female range.
                    If IsChild And Trim(read("NormalC")) <> "" Then
                        Range = Trim(read("NormalC"))
                    ElseIf IsFemail And Trim(read("NormalF")) <> "" Then
                        Range = Trim(read("NormalF"))
                    End If
                End If
            End If
            ' The reader is closed before the insert because the same connection runs that command
            ' next.
            read.Close()
            If TestName <> "" Then
                Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Tests`(`BillNo`,`TestID`,`TestName`,`Rate`,`Section`,`Unit`,`Range`,`Method`)VALUES(@BillNo,@TestID,@TestName,@Rate,@Section,@Unit,@Range,@Method)"
                command = New MySqlCommand(Query, cn)
                command.Parameters.AddWithValue("@BillNo", ActBillNumber)
                ' TestID keeps the full ID, so a group heading is stored with its G prefix.
                command.Parameters.AddWithValue("@TestID", ID)
                command.Parameters.AddWithValue("@TestName", TestName)
                command.Parameters.AddWithValue("@Rate", Str(Convert.ToDecimal(Rate)))
                command.Parameters.AddWithValue("@Section", Section)
                command.Parameters.AddWithValue("@Unit", Unit)
                command.Parameters.AddWithValue("@Range", Range)
                command.Parameters.AddWithValue("@Method", Method)
                command.ExecuteNonQuery()
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        Return TestName
    End Function

    ''' <summary>
    ''' Writes the members of a group after its heading, at rate 0.00 since the group carries the
    ''' rate, and adds them to TestsToRequest. As FrmBill's test request does, groups are opened
    ''' down to the third level and a group found there is listed but not opened.
    ''' </summary>
    Private Sub SaveGroupTests(ByVal GroupID As String, ByVal Level As Integer)
        ' Items come from a comma list. A group item keeps its "G" for SaveBillTest, while a test
        ' item loses its first character before the lookup, so "T7" becomes "7". Empty items, such
        ' as one left by a trailing comma, are skipped.
        For Each Item As String In TestGroup.GetTestsFromGroup(GroupID).Split(",")
            If Mid(Item, 1, 1) = "G" Then
                TestsToRequest = TestsToRequest & "|" & SaveBillTest(Item, "0.00") & "^G"
                ' The Level cap also ends the recursion when groups list each other in a loop.
                If Level < 3 Then SaveGroupTests(Mid(Item, 2), Level + 1)
            ElseIf Item <> "" Then
                TestsToRequest = TestsToRequest & "|" & SaveBillTest(Mid(Item, 2), "0.00") & "^T"
            End If
        Next
    End Sub
End Class
