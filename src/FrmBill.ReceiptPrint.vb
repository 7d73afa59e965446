' Prints a patient bill receipt and handles payment-grid edits for the billing form. PrintSmall
' resets the shared row cursor StartTest, selects A4 on the bill printer and starts
' PrintDocument2. Its PrintPage handler redraws the lab header on each page and resumes the test
' rows from StartTest until the totals fit. A separate button handler flattens the grid's tests,
' expanding nested groups, into the pipe-delimited TestsToRequest string and prints PrintDocument3
' on A5. Payment edits format both amounts to two decimals, call updateBalance and set
' PaymentChanged.
Imports System.Drawing.Printing
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

#Region " Not Used "

    Private Sub btnTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTR.Click
        Dim r
        Dim actTest As String
        Dim Details() As String
        Dim Groupdetails() As String
        Dim subgroupdetails() As String
        Dim subact As String

        ' TestsToRequest is rebuilt from scratch each click. Each entry is a name tagged ^G for a
        ' group or ^T for a test, joined by "|", e.g. "A^G|B^T|C^T".
        TestsToRequest = ""
        For Each r In DGW1.Rows
            ' A leading "G" in cell 0 marks a group row. Mid from position 2 strips that prefix to
            ' give the id passed to GetTestsFromGroup, while the printed name comes from cell 2.
            If Mid$(r.Cells(0).Value, 1, 1) = "G" Then
                If TestsToRequest = "" Then
                    TestsToRequest = r.Cells(2).Value + "^G"
                Else
                    TestsToRequest = TestsToRequest + "|" + r.Cells(2).Value + "^G"
                End If
                actTest = TestGroup.GetTestsFromGroup(Mid(r.Cells(0).Value, 2, Len(r.Cells(0).Value)))
                ' GetTestsFromGroup's result is split on commas, and empty pieces, such as one
                ' after a trailing comma, are skipped.
                Details = actTest.Split(",")
                For Each Group As String In Details
                    If Group <> "" Then
                        ' Groups are expanded to three levels. A group found at the third level is
                        ' listed with ^G, but its own tests are not added.
                        If Mid(Group, 1, 1) = "G" Then
                            TestsToRequest = TestsToRequest & "|" & GetTestName(Group) & "^G"
                            actTest = TestGroup.GetTestsFromGroup(Mid(Group, 2, Len(Group)))
                            Groupdetails = actTest.Split(",")
                            For Each GSG As String In Groupdetails
                                If GSG <> "" Then
                                    If Mid(GSG, 1, 1) = "G" Then
                                        TestsToRequest = TestsToRequest & "|" & GetTestName(GSG) & "^G"
                                        subact = TestGroup.GetTestsFromGroup(Mid(GSG, 2, Len(GSG)))
                                        subgroupdetails = subact.Split(",")
                                        For Each SUBG As String In subgroupdetails
                                            If SUBG <> "" Then
                                                If Mid(SUBG, 1, 1) = "G" Then
                                                    TestsToRequest = TestsToRequest & "|" & GetTestName(SUBG) & "^G"
                                                Else
                                                    TestsToRequest = TestsToRequest & "|" & GetTestName(SUBG) & "^T"
                                                End If
                                            End If
                                        Next
                                    Else
                                        TestsToRequest = TestsToRequest & "|" & GetTestName(GSG) & "^T"
                                    End If
                                End If
                            Next

                        Else
                            TestsToRequest = TestsToRequest & "|" & GetTestName(Group) & "^T"
                        End If
                    End If
                Next
            Else
                If TestsToRequest = "" Then
                    TestsToRequest = r.Cells(2).Value + "^T"
                Else
                    TestsToRequest = TestsToRequest + "|" + r.Cells(2).Value + "^T"
                End If
            End If
        Next

        ' Printing happens only when the grid gave at least one entry.
        If TestsToRequest <> "" Then
            Dim i As Integer
            With PrintDocument3.PrinterSettings
                .PrinterName = mdiform.BillPrinter
            End With
            ' The first paper size named "A5" wins. If the printer offers none, the default paper
            ' size is kept.
            For i = 0 To PrintDocument3.PrinterSettings.PaperSizes.Count - 1
                If PrintDocument3.PrinterSettings.PaperSizes(i).PaperName = "A5" Then
                    PrintDocument3.DefaultPageSettings.PaperSize = PrintDocument3.PrinterSettings.PaperSizes(i)
                    Exit For
                End If
            Next
            With PrintDocument3.DefaultPageSettings
                .Landscape = False
            End With

            PrintDocument3.Print()
        End If
    End Sub
#End Region
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The SMS type and bill number are set before Show, so they are in place when the status
        ' form opens.
        mdiform.SMSType = "THANKS"
        SMSStatus.SMSBillNo = TxtBill.Text
        SMSStatus.Show()
    End Sub

    Private Sub LblName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblName.Click

    End Sub

    Private Sub cbodr_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cbodr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbodr.GotFocus
        ' Selecting all text on focus lets typing replace the current referring doctor instead of
        ' appending to it.
        cbodr.SelectAll()
    End Sub

    Private Sub cbodr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PrnLaser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrnLaser.CheckedChanged

    End Sub
#Region "For Regular Printer"
    ''' <summary>
    ''' Draws the receipt. Rows that would run past the page bottom, and the totals when no room is
    ''' left for them, go on to the next page.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Dim MyString As SizeF
        Dim X As Single
        Dim Labdetails() As String
        Dim l As String
        Dim billHead, i, rate As Integer
        Dim r As Integer

        If ActBillNumber <> "" Then


            ' tMargin restarts at 0 on every PrintPage call, so the lab header, patient block and
            ' column heads repeat on each page.
            tMargin = 0
            MyString = e.Graphics.MeasureString(mdiform.LabName, NFont)
            ' Text is centred on x = 140. For example, a width of 100 gives X = 140 - 50 = 90.
            X = Convert.ToSingle((CSng(140) - MyString.Width / 2))
            e.Graphics.DrawString(mdiform.LabName, NFont, Brushes.Black, X, CSng(tMargin))

            tMargin = tMargin + 25

            ' The lab address is stored with "|" between lines, and each piece is printed centred
            ' 15 units below the previous one.
            Labdetails = mdiform.LabAddress.Split("|")
            For Each l In Labdetails
                MyString = e.Graphics.MeasureString(l, pFont)
                X = Convert.ToSingle((CSng(140) - MyString.Width / 2))
                e.Graphics.DrawString(l, pFont, Brushes.Black, X, CSng(tMargin))
                tMargin = tMargin + 15
            Next

            MyString = e.Graphics.MeasureString(mdiform.LabTel, pFont)
            X = Convert.ToSingle((CSng(140) - MyString.Width / 2))
            e.Graphics.DrawString(mdiform.LabTel, pFont, Brushes.Black, X, CSng(tMargin))
            tMargin = tMargin + 25

            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            tMargin = tMargin + 5
            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 0, CSng(tMargin))
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, CSng(tMargin))
            e.Graphics.DrawString(ActBillNumber, bFont, Brushes.Black, 66, CSng(tMargin))
            e.Graphics.DrawString(LblDate.Text, sFont, Brushes.Black, 160, CSng(tMargin))

            tMargin = tMargin + 20
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 0, CSng(tMargin))
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, CSng(tMargin))

            ' A name plus age longer than 26 characters uses the smaller sbFont, nudged down 2
            ' units to stay on the baseline.
            If Len(LblName.Text & " (" & LblAge.Text & ")") > 26 Then
                e.Graphics.DrawString(LblName.Text & " (" & LblAge.Text & ")", sbFont, Brushes.Black, 66, CSng(tMargin + 2))
            Else
                e.Graphics.DrawString(LblName.Text & " (" & LblAge.Text & ")", bFont, Brushes.Black, 66, CSng(tMargin))
            End If

            ' The phone line is drawn only when a phone number exists, so the following rows move
            ' up 20 units when it is absent.
            If LblPhone.Text <> "" Then
                tMargin = tMargin + 20
                e.Graphics.DrawString("Phone", pFont, Brushes.Black, 0, CSng(tMargin))
                e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, CSng(tMargin))
                e.Graphics.DrawString(LblPhone.Text, bFont, Brushes.Black, 66, CSng(tMargin))
            End If
            tMargin = tMargin + 20
            e.Graphics.DrawString("Ref.Dr.", pFont, Brushes.Black, 0, CSng(tMargin))
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, CSng(tMargin))
            If Len(cbodr.Text) > 26 Then
                e.Graphics.DrawString(cbodr.Text, sFont, Brushes.Black, 66, CSng(tMargin + 2))
            Else
                e.Graphics.DrawString(cbodr.Text, pFont, Brushes.Black, 66, CSng(tMargin))
            End If
            tMargin = tMargin + 20
            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            tMargin = tMargin + 5
            e.Graphics.DrawString("TEST NAME", bFont, Brushes.Black, 0, CSng(tMargin))
            e.Graphics.DrawString("RATE", bFont, Brushes.Black, 230, CSng(tMargin))
            tMargin = tMargin + 25
            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            ' billHead starts 20 above the rule, so adding the first row's 25 puts the first test
            ' 5 units below it.
            billHead = tMargin - 20
            rate = 25
            i = 0
            For r = StartTest To DGW1.RowCount - 1
                ' A page break is taken only when the next row would cross the margin bottom,
                ' leaving room for two row heights. The r > StartTest condition makes every page
                ' take at least one row, so pagination always moves forward. For example, billHead
                ' 1000 with bottom 1040 gives 1000 + 50 > 1040, so a break happens unless this is
                ' the page's first row.
                If billHead + rate * 2 > e.MarginBounds.Bottom And r > StartTest Then
                    ' StartTest keeps the first row not yet printed, and the next PrintPage call
                    ' resumes there.
                    StartTest = r
                    e.HasMorePages = True
                    Exit Sub
                End If
                billHead = billHead + rate
                ' Test names longer than 30 characters switch to the smaller sFont.
                If Len(DGW1.Rows(r).Cells(2).Value) > 30 Then
                    e.Graphics.DrawString(DGW1.Rows(r).Cells(2).Value, sFont, Brushes.Black, 0, CSng(billHead + 2))
                Else
                    e.Graphics.DrawString(DGW1.Rows(r).Cells(2).Value, pFont, Brushes.Black, 0, CSng(billHead))
                End If
                ' Rates are right-aligned to x = 280. For example, a width of 40 draws the rate at
                ' x = 240.
                e.Graphics.DrawString(DGW1.Rows(r).Cells(3).Value, pFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(DGW1.Rows(r).Cells(3).Value, pFont).Width), CSng(billHead))
            Next
            ' The totals block needs rate + 120 = 145 units below the last row. If that does not
            ' fit, StartTest is set to RowCount, so the next page draws no rows and goes straight
            ' to the totals. On that page StartTest equals RowCount, so this test is false and no
            ' further page is requested.
            If billHead + rate + 120 > e.MarginBounds.Bottom And StartTest < DGW1.RowCount Then
                StartTest = DGW1.RowCount
                e.HasMorePages = True
                Exit Sub
            End If
            ' The totals rule sits 40 units (25 + 15) below the last test row.
            billHead = billHead + rate + 15
            e.Graphics.DrawLine(Pens.Black, 0, billHead, 300, billHead)
            billHead = billHead + 5
            e.Graphics.DrawString("Total", bFont, Brushes.Black, 80, CSng(billHead))
            e.Graphics.DrawString(TxtTotal.Text, bFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(TxtTotal.Text, bFont).Width), CSng(billHead))

            ' With a positive discount, Discount and G.Total rows come before Advance and Balance,
            ' and the block takes 100 units. Without a discount, only Advance and Balance are
            ' drawn, taking 60.
            If Val(TxtDiscount.Text) > 0 Then
                e.Graphics.DrawString("Discount", bFont, Brushes.Black, 80, CSng(billHead + 20))
                e.Graphics.DrawString(TxtDiscount.Text, bFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(TxtDiscount.Text, bFont).Width), CSng(billHead + 20))

                e.Graphics.DrawString("G.Total", bFont, Brushes.Black, 80, CSng(billHead + 40))
                e.Graphics.DrawString(Gtotal.Text, bFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(Gtotal.Text, bFont).Width), CSng(billHead + 40))

                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 80, CSng(billHead + 60))
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width), CSng(billHead + 60))

                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 80, CSng(billHead + 80))
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width), CSng(billHead + 80))
                billHead = billHead + 100
            Else
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 80, CSng(billHead + 20))
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width), CSng(billHead + 20))
                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 80, CSng(billHead + 40))
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, CSng(280 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width), CSng(billHead + 40))
                billHead = billHead + 60
            End If

            e.Graphics.DrawLine(Pens.Black, 0, billHead, 300, billHead)
            e.Graphics.PageUnit = GraphicsUnit.Inch
        End If
    End Sub
    Private Sub PrintSmall()
        ' StartTest must be reset before Print, because PrintDocument2_PrintPage starts its rows
        ' from it and moves it forward between pages.
        StartTest = 0
        RepTest = 1
        ' Without a bill number nothing is sent to the printer.
        If ActBillNumber <> "" Then
            Dim i As Integer
            With PrintDocument2.PrinterSettings
                .PrinterName = mdiform.BillPrinter
            End With
            ' The first paper size named "A4" is chosen. If none matches, the printer's default
            ' paper size stays in effect.
            For i = 0 To PrintDocument2.PrinterSettings.PaperSizes.Count - 1
                If PrintDocument2.PrinterSettings.PaperSizes(i).PaperName = "A4" Then
                    PrintDocument2.DefaultPageSettings.PaperSize = PrintDocument2.PrinterSettings.PaperSizes(i)
                    Exit For
                End If
            Next
            With PrintDocument2.DefaultPageSettings
                .Landscape = False
            End With
            PrintDocument2.Print()
        End If
    End Sub
#End Region
#Region "Save Payment Method"
    Private Sub DgPAY_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgPAY.CellEndEdit
        ' The row is accepted only when a payment method is given and both amount cells are
        ' numeric. Formatting happens before updateBalance, so the balance is computed from the
        ' two-decimal values.
        If DgPAY.CurrentRow.Cells(0).Value <> "" And IsNumeric(DgPAY.CurrentRow.Cells(1).Value) And IsNumeric(DgPAY.CurrentRow.Cells(2).Value) Then
            DgPAY.CurrentRow.Cells(1).Value = FormatNumber(CDbl(DgPAY.CurrentRow.Cells(1).Value), 2)
            DgPAY.CurrentRow.Cells(2).Value = FormatNumber(CDbl(DgPAY.CurrentRow.Cells(2).Value), 2)
            Call updateBalance()
            PaymentChanged = True
        Else

            ' Only the first non-numeric amount is reset to "0.00". If both are invalid, cell 2
            ' keeps its value until a later edit. A row with numeric amounts but an empty method
            ' is left as typed.
            If Not IsNumeric(DgPAY.CurrentRow.Cells(1).Value) Then
                DgPAY.CurrentRow.Cells(1).Value = "0.00"
            ElseIf Not IsNumeric(DgPAY.CurrentRow.Cells(2).Value) Then
                DgPAY.CurrentRow.Cells(2).Value = "0.00"
            End If

        End If
    End Sub
#End Region
End Class
