' Draws two printouts for the current bill from the values in the form's controls. The first is a
' single-page test request sheet that lists the requested tests in columns. The second is a narrow
' receipt that lists the grid's test rows with their rates and the payment totals, spread over as
' many pages as needed. Both page handlers draw nothing unless ActBillNumber is non-empty, and
' both lay out text by adding offsets to tMargin. PrintSmall resets the StartTest row cursor
' before it starts the receipt job, and PrintDocument4_PrintPage moves that cursor forward each
' time it asks for another page. The other handlers set the sex buttons from the title, move focus
' between fields on Enter or Up, and select a field's text when it gets focus.
Imports System.Drawing.Printing
Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' HasMorePages is never set here, so every test must fit on one page; when a column runs past
    ''' lspace, the next test starts a new column back at the top.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        If ActBillNumber <> "" Then

            ' Centres the title on x = 300: a title 160 wide starts at 300 - 80 = 220.
            Dim x As Single = 300
            Dim tw As SizeF = e.Graphics.MeasureString("TEST REQUEST FORM", NFont)
            Dim xPos As Single = CSng(x - (tw.Width / 2))
            e.Graphics.DrawString("TEST REQUEST FORM", NFont, Brushes.Black, xPos, tMargin)

            e.Graphics.DrawLine(Pens.Black, 20, tMargin + 30, 560, tMargin + 30)

            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 40, tMargin + 40)
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 40, tMargin + 60)
            e.Graphics.DrawString(":", pFont, Brushes.Black, 100, tMargin + 40)
            e.Graphics.DrawString(":", pFont, Brushes.Black, 100, tMargin + 60)


            e.Graphics.DrawString(ActBillNumber, bFont, Brushes.Black, 106, tMargin + 40)
            e.Graphics.DrawString(CusName.Text, bFont, Brushes.Black, 106, tMargin + 60)
            ' Prints the current clock time, not a time stored with the bill.
            e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), pFont, Brushes.Black, 350, tMargin + 40)
            e.Graphics.DrawString("Age/Sex ", pFont, Brushes.Black, 350, tMargin + 60)
            Dim xs, ag, ms As String
            If male.Checked = True Then
                ms = "Male"
            Else
                ms = "Female"
            End If
            ' Age is shown only when its numeric value is nonzero, so blank or "0" prints nothing;
            ' the months text is appended straight after it, so age "5" and months "3" with Male
            ' prints ":53/Male".
            If Val(Trim(CusAge.Text)) <> 0 Then
                ag = Trim(CusAge.Text)
            Else
                ag = ""
            End If
            If Trim(CusMonth.Text) <> "" Then
                xs = Trim(CusMonth.Text)
            Else
                xs = ""
            End If
            ' Val of a blank age is 0, so a blank age also sets IsChild; nothing here ever sets it
            ' back to False.
            If Val(CusAge.Text) <= 10 Then
                IsChild = True

            End If
            e.Graphics.DrawString(":" + ag + xs & "/" & ms, pFont, Brushes.Black, 410, tMargin + 60)
            e.Graphics.DrawLine(Pens.Black, 20, tMargin + 80, 560, tMargin + 80)

            ' TestsToRequest holds entries separated by '|', each as name^flag; every entry needs
            ' a '^' because the loop reads the part after it.
            Dim tsts As String() = TestsToRequest.Split("|"c)
            Dim rows As Integer = tsts.Count
            Dim lspace As Integer = 750
            Dim rspace As Integer = 180
            Dim act As String
            Dim col As Integer
            Dim tp As Integer = tMargin + 110
            Dim hite As Integer = 25
            ' Picks the layout from the entry count: under 50 starts at x 60 with columns 240
            ' apart; 50 to 75 keeps col at 0 with columns 180 apart; over 75 starts at x 20 with
            ' 20-high rows, wraps at 800 and puts columns 180 apart. With tMargin 0 and 25-high
            ' rows, tp after n rows is 110 + 25n, which first passes 750 at n = 26, so each column
            ' holds 26 tests.
            If rows < 50 Then
                col = 60
                rspace = 240
            ElseIf rows > 75 Then
                col = 20
                hite = 20
                lspace = 800
            End If


            Dim tst As String
            For Each tst In TestsToRequest.Split("|"c)
                act = tst
                ' The flag "G" selects suFont; any other flag uses sFont.
                If act.Split("^"c)(1) = "G" Then

                    e.Graphics.DrawString(act.Split("^"c)(0), suFont, Brushes.Black, col, tp)
                Else
                    e.Graphics.DrawString(act.Split("^"c)(0), sFont, Brushes.Black, col, tp)
                End If
                e.Graphics.DrawLine(Pens.Silver, 15, tp + 20, 560, tp + 15)
                tp = tp + hite
                If tp > lspace Then
                    tp = tMargin + 110
                    col = col + rspace
                End If
            Next tst


            ' PageUnit changes only after all drawing, so every coordinate above is in the
            ' Graphics object's default unit.
            e.Graphics.PageUnit = GraphicsUnit.Inch

        End If
    End Sub

    ''' <summary>
    ''' Only these four titles set the sex; any other title leaves the radio buttons as they are.
    ''' </summary>
    Private Sub CusTitle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CusTitle.SelectedIndexChanged
        If CusTitle.Text = "Mr." Or CusTitle.Text = "Master." Then
            male.Checked = True
        ElseIf CusTitle.Text = "Mrs." Or CusTitle.Text = "Miss." Then
            female.Checked = True
        End If


    End Sub

    Private Sub cusAdd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cusAdd.GotFocus
        cusAdd.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves forward to the doctor box and Up moves back to the email box.
    ''' </summary>
    Private Sub cusAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cusAdd.KeyDown

        If e.KeyCode = Keys.Enter Then
            cbodr.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            CusEmail.Focus()
        End If
    End Sub

    Private Sub cbodr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbodr.GotFocus
        cbodr.SelectAll()
    End Sub

    ''' <summary>
    ''' A lone "." stands for "SELF". KeyDown fires before the pressed key's character reaches the
    ''' text, so the dot is replaced on the next key, which is Enter or any key other than Up.
    ''' </summary>
    Private Sub cbodr_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbodr.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cbodr.Text = "." Then

                cbodr.Text = "SELF"
            End If

            TxtTests.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            cusAdd.Focus()


        Else
            If cbodr.Text = "." Then
                cbodr.Text = "SELF"

            End If
        End If
    End Sub

    Private Sub PrnLaser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrnLaser.CheckedChanged


    End Sub

    ''' <summary>
    ''' This handler runs once per page, and setting tMargin to 0 redraws the lab header and patient
    ''' block at the top of every page.
    ''' </summary>
    Private Sub PrintDocument4_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument4.PrintPage
        If ActBillNumber <> "" Then
            tMargin = 0
            Dim x As Single = 140
            Dim tw As SizeF = e.Graphics.MeasureString(My.Forms.mdiform.LabName, NFont)
            Dim xPos As Single = CSng(x - (tw.Width / 2))
            e.Graphics.DrawString(My.Forms.mdiform.LabName, NFont, Brushes.Black, xPos, tMargin)

            x = 140
            tw = e.Graphics.MeasureString(My.Forms.mdiform.LabAddress, pFont)
            xPos = CSng(x - (tw.Width / 2))
            tMargin = tMargin + 25

            Dim laa As String
            ' LabAddress is split on '|' into lines, and each line is centred on x = 140, 15 below
            ' the line before.
            Dim lads As String() = My.Forms.mdiform.LabAddress.Split("|"c)
            For Each laa In lads
                x = 140
                tw = e.Graphics.MeasureString(laa, pFont)
                xPos = CSng(x - (tw.Width / 2))
                e.Graphics.DrawString(laa, pFont, Brushes.Black, xPos, tMargin)
                tMargin = tMargin + 15
            Next

            x = 140
            tw = e.Graphics.MeasureString(My.Forms.mdiform.LabTel, pFont)
            xPos = CSng(x - (tw.Width / 2))
            e.Graphics.DrawString(My.Forms.mdiform.LabTel, pFont, Brushes.Black, xPos, tMargin)
            tMargin = tMargin + 25

            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            tMargin = tMargin + 5
            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
            e.Graphics.DrawString(ActBillNumber, bFont, Brushes.Black, 66, tMargin)
            e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), sFont, Brushes.Black, 160, tMargin)

            tMargin = tMargin + 20
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
            Dim xs, ag, ms As String
            If male.Checked = True Then
                ms = "Male"
            Else
                ms = "Female"
            End If
            If Val(Trim(CusAge.Text)) <> 0 Then
                ag = Trim(CusAge.Text)
            Else
                ag = ""
            End If
            If Trim(CusMonth.Text) <> "" Then
                xs = Trim(CusMonth.Text)
            Else
                xs = ""
            End If
            If Val(CusAge.Text) <= 10 Then
                IsChild = True

            End If
            ' A name-and-age text longer than 26 characters switches to sbFont and drops 2 units.
            If Len(CusName.Text & " (" & ag & xs & "/" & ms & ")") > 26 Then
                e.Graphics.DrawString(CusName.Text & " (" & ag & xs & "/" & ms & ")", sbFont, Brushes.Black, 66, tMargin + 2)
            Else
                e.Graphics.DrawString(CusName.Text & " (" & ag & xs & "/" & ms & ")", bFont, Brushes.Black, 66, tMargin)
            End If
            ' The phone row is drawn only when a mobile number is present; leaving it out moves
            ' every later row up by 20.
            If CusMob.Text <> "" Then
                tMargin = tMargin + 20
                e.Graphics.DrawString("Phone", pFont, Brushes.Black, 0, tMargin)
                e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
                e.Graphics.DrawString(CusMob.Text, bFont, Brushes.Black, 66, tMargin)
            End If

            tMargin = tMargin + 20
            e.Graphics.DrawString("Ref.Dr.", pFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
            If Len(cbodr.Text) > 26 Then
                e.Graphics.DrawString(cbodr.Text, sFont, Brushes.Black, 66, tMargin + 2)
            Else
                e.Graphics.DrawString(cbodr.Text, pFont, Brushes.Black, 66, tMargin)
            End If


            tMargin = tMargin + 20

            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            tMargin = tMargin + 5
            e.Graphics.DrawString("TEST NAME", bFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString("RATE", bFont, Brushes.Black, 230, tMargin)
            tMargin = tMargin + 25

            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)

            ' ttp starts 20 above the rule so the first row lands at tMargin + 5 once hite is
            ' added.
            Dim ttp As Integer = tMargin - 20
            Dim hite As Integer = 25
            Dim ampp As Integer = 0
            Dim fr As Integer
            ' Rows from StartTest onward go on this page until it is full; the rest follow on
            ' later pages.
            For fr = StartTest To DGW1.RowCount - 1

                ' A page break is taken when the next row plus one spare row would pass
                ' MarginBounds.Bottom. The fr > StartTest check makes every page print at least
                ' one row, so paging always moves forward. StartTest saves where the next page
                ' resumes.
                If ttp + hite * 2 > e.MarginBounds.Bottom And fr > StartTest Then
                    StartTest = fr
                    e.HasMorePages = True
                    Exit Sub
                End If

                ttp = ttp + hite
                ' Cells(2) holds the test name, and a name longer than 30 characters switches to
                ' the smaller sFont.
                If Len(DGW1.Rows(fr).Cells(2).Value) > 30 Then
                    e.Graphics.DrawString(DGW1.Rows(fr).Cells(2).Value, sFont, Brushes.Black, 0, ttp + 2)
                Else
                    e.Graphics.DrawString(DGW1.Rows(fr).Cells(2).Value, pFont, Brushes.Black, 0, ttp)
                End If

                ' Right-aligns the rate at x = 280: a rate 40 wide starts at 240.
                e.Graphics.DrawString(DGW1.Rows(fr).Cells(3).Value, pFont, Brushes.Black, 280 - e.Graphics.MeasureString(DGW1.Rows(fr).Cells(3).Value, pFont).Width, ttp)

            Next

            ' The totals block needs about 120 units. If it will not fit, StartTest is set to
            ' RowCount, so the next page runs no rows and prints only the header and totals.
            ' StartTest then equals RowCount, so this check cannot fire again.
            If ttp + hite + 120 > e.MarginBounds.Bottom And StartTest < DGW1.RowCount Then
                StartTest = DGW1.RowCount
                e.HasMorePages = True
                Exit Sub
            End If

            ' These amounts are the control texts as typed, right-aligned to x = 280 like the
            ' rates.
            ttp = ttp + hite + 15
            e.Graphics.DrawLine(Pens.Black, 0, ttp, 300, ttp)
            ttp = ttp + 5
            e.Graphics.DrawString("Total", bFont, Brushes.Black, 80, ttp)

            e.Graphics.DrawString(TxtTotal.Text, bFont, Brushes.Black, 280 - e.Graphics.MeasureString(TxtTotal.Text, bFont).Width, ttp)

            ' A positive discount adds Discount and G.Total rows, which makes five rows in place
            ' of three and moves ttp down by 100 rather than 60.
            If Val(TxtDiscount.Text) > 0 Then
                e.Graphics.DrawString("Discount", bFont, Brushes.Black, 80, ttp + 20)
                e.Graphics.DrawString(TxtDiscount.Text, bFont, Brushes.Black, 280 - e.Graphics.MeasureString(TxtDiscount.Text, bFont).Width, ttp + 20)
                e.Graphics.DrawString("G.Total", bFont, Brushes.Black, 80, ttp + 40)
                e.Graphics.DrawString(GTotal.Text, bFont, Brushes.Black, 280 - e.Graphics.MeasureString(GTotal.Text, bFont).Width, ttp + 40)
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 80, ttp + 60)
                ' Advance adds cash and card after removing commas, so "1,000" and "250.5" print
                ' as 1250.5 formatted to two decimals.
                e.Graphics.DrawString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), bFont, Brushes.Black, 280 - e.Graphics.MeasureString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), bFont).Width, ttp + 60)
                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 80, ttp + 80)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 280 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, ttp + 80)
                ttp = ttp + 100
            Else
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 80, ttp + 20)
                e.Graphics.DrawString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), bFont, Brushes.Black, 280 - e.Graphics.MeasureString(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), bFont).Width, ttp + 20)
                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 80, ttp + 40)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 280 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, ttp + 40)
                ttp = ttp + 60
            End If


            e.Graphics.DrawLine(Pens.Black, 0, ttp, 300, ttp)
            e.Graphics.PageUnit = GraphicsUnit.Inch


        End If
    End Sub

    ''' <summary>
    ''' Resetting StartTest to 0 makes the receipt start from the first grid row. The bill printer
    ''' is selected first because the paper sizes are read from it.
    ''' </summary>
    Private Sub PrintSmall()

        StartTest = 0
        RepTest = 1

        If ActBillNumber <> "" Then
            Dim shp As Integer
            PrintDocument4.PrinterSettings.PrinterName = My.Forms.mdiform.BillPrinter
            For shp = 0 To PrintDocument4.PrinterSettings.PaperSizes.Count - 1


                ' Uses the printer's paper entry named "A4" when it lists one; otherwise the
                ' printer's default size stays.
                If PrintDocument4.PrinterSettings.PaperSizes(shp).PaperName = "A4" Then
                    PrintDocument4.DefaultPageSettings.PaperSize = PrintDocument4.PrinterSettings.PaperSizes(shp)
                    Exit For
                End If


            Next
            PrintDocument4.DefaultPageSettings.Landscape = False

            PrintDocument4.Print()


        End If
    End Sub
End Class
