' Renders two printouts for the bill form through PrintPage handlers: a bill with patient details,
' the tests from the DGW1 grid and the payment totals, and a test request form built from the
' TestsToRequest string. Both draw at fixed coordinates offset by tMargin, using the form's shared
' fonts and values read straight from the form's controls and from mdiform. The bill handler can
' span pages: it resumes the test list at StartTest and, when rows remain, updates StartTest and
' sets HasMorePages so the next PrintPage call continues the list. The request form handler never
' sets HasMorePages, so it always ends after one page.
Imports MySql.Data.MySqlClient
Imports Spire.Barcode
Imports System.Drawing.Imaging
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per printed page. Every page repeats the header, patient block and totals; only
    ''' the test rows change from page to page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim x As Single

        ' With no bill number nothing is drawn and HasMorePages stays false, so the job ends with
        ' a single blank page.
        If ActBillNumber <> "" Then

            ' Centers text by subtracting half its measured width from the page midpoint: a page
            ' width of 850 and a text width of 300 give x = 275. Only the part of LabName before
            ' the first | is printed.
            x = CSng((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabName.Split("|")(0), hFont).Width / 2))
            e.Graphics.DrawString(mdiform.LabName.Split("|")(0), hFont, Brushes.Black, x, tMargin + 15)

            x = CSng((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabAddress, pFont).Width / 2))
            e.Graphics.DrawString(mdiform.LabAddress, pFont, Brushes.Black, x, tMargin + 48)
            x = CSng((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabTel, pFont).Width / 2))
            e.Graphics.DrawString(mdiform.LabTel, pFont, Brushes.Black, x, tMargin + 68)
            e.Graphics.DrawRectangle(Pens.Black, 40, tMargin + 90, 730, 420)

            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 40, tMargin + 100)
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 40, tMargin + 120)
            e.Graphics.DrawString("Ref.Dr.", pFont, Brushes.Black, 40, tMargin + 140)

            e.Graphics.DrawString(":", pFont, Brushes.Black, 110, tMargin + 100)
            e.Graphics.DrawString(":", pFont, Brushes.Black, 110, tMargin + 120)
            e.Graphics.DrawString(":", pFont, Brushes.Black, 110, tMargin + 140)

            e.Graphics.DrawString(ActBillNumber, bFont, Brushes.Black, 126, tMargin + 100)
            e.Graphics.DrawString(LblName.Text, bFont, Brushes.Black, 126, tMargin + 120)
            e.Graphics.DrawString(cbodr.Text, pFont, Brushes.Black, 126, tMargin + 140)

            e.Graphics.DrawString(LblDate.Text, pFont, Brushes.Black, 550, tMargin + 100)
            e.Graphics.DrawString("Age/Sex ", pFont, Brushes.Black, 550, tMargin + 120)
            e.Graphics.DrawString(":" & "  " & LblAge.Text, pFont, Brushes.Black, 610, tMargin + 120)
            e.Graphics.DrawString("PID NO", pFont, Brushes.Black, 550, tMargin + 140)
            e.Graphics.DrawString(":" & "  " & LblCid.Text, pFont, Brushes.Black, 610, tMargin + 140)

            e.Graphics.DrawLine(Pens.Black, 40, tMargin + 170, 770, tMargin + 170)
            e.Graphics.DrawString("SN", bFont, Brushes.Black, 55, tMargin + 175)
            e.Graphics.DrawLine(Pens.Black, 110, tMargin + 170, 110, 440)
            e.Graphics.DrawString("TEST NAME", bFont, Brushes.Black, 130, tMargin + 175)
            e.Graphics.DrawLine(Pens.Black, 600, tMargin + 170, 600, 440)
            e.Graphics.DrawString("AMOUNT", bFont, Brushes.Black, 655, tMargin + 175)

            e.Graphics.DrawLine(Pens.Black, 40, tMargin + 200, 770, tMargin + 200)


            x = CSng((e.PageBounds.Width / 2) - (e.Graphics.MeasureString(mdiform.LabTime, bFont).Width / 2))
            e.Graphics.DrawString(mdiform.LabTime, bFont, Brushes.Black, x, 550)

            Dim Y As Integer = tMargin + 190
            Dim step1 As Integer
            ' Row spacing shrinks as the grid grows: 4 rows give 25, 7 give 18, and 12 or more
            ' give 15. The count is the whole grid, not the rows left for this page.
            If DGW1.RowCount < 6 Then
                step1 = 25
            ElseIf DGW1.RowCount >= 6 And DGW1.RowCount < 10 Then
                step1 = 18
            ElseIf DGW1.RowCount >= 10 And DGW1.RowCount < 30 Then
                step1 = 15


            Else
                step1 = 15

            End If
            ' k counts the rows drawn on this page, while i continues from StartTest, where the
            ' previous page stopped.
            Dim k = 0
            For i = StartTest To DGW1.RowCount - 1
                k = k + 1
                Y = Y + step1
                e.Graphics.DrawString(DGW1.Rows(i).Cells(1).Value, pFont, Brushes.Black, 60, Y) 'Code
                e.Graphics.DrawString(DGW1.Rows(i).Cells(2).Value, pFont, Brushes.Black, 130, Y) 'TestName

                ' Amounts are right-aligned so they end at x = 720: a value 40 units wide starts
                ' at 680.
                e.Graphics.DrawString(DGW1.Rows(i).Cells(3).Value, pFont, Brushes.Black, 720 - e.Graphics.MeasureString(DGW1.Rows(i).Cells(3).Value, pFont).Width, Y)

                ' Breaks after 16 rows only if more rows follow. With 20 rows and StartTest 0,
                ' page one prints rows 0 to 15 and stores 16, then page two prints rows 16 to 19.
                ' Exactly 16 rows fit on one page with no extra page.
                If k >= 16 AndAlso i < DGW1.RowCount - 1 Then
                    k = 0
                    StartTest = i + 1
                    e.HasMorePages = True
                    Exit For
                End If
            Next
            ' The bottom border and the column dividers end at a fixed y = 440 that ignores
            ' tMargin, and the totals start just below it at 450.
            e.Graphics.DrawLine(Pens.Black, 40, 440, 770, 440)

            Y = 450


            e.Graphics.DrawString("Total", bFont, Brushes.Black, 510, Y)
            e.Graphics.DrawString(":", bFont, Brushes.Black, 590, Y)

            e.Graphics.DrawString(TxtTotal.Text, bFont, Brushes.Black, 720 - e.Graphics.MeasureString(TxtTotal.Text, bFont).Width, Y)

            ' Val reads a leading number, so a blank or non-numeric discount counts as 0 and takes
            ' the Else branch. With a discount, Discount and G.Total fill the right column, and
            ' Advance and Balance move to a left column divided off by a line at x = 400. Without
            ' one, Advance and Balance sit under Total on the right.
            If Val(TxtDiscount.Text) > 0 Then
                e.Graphics.DrawString("Discount", bFont, Brushes.Black, 510, Y + 25)
                e.Graphics.DrawString(":", bFont, Brushes.Black, 590, Y + 25)
                e.Graphics.DrawString(TxtDiscount.Text, bFont, Brushes.Black, 720 - e.Graphics.MeasureString(TxtDiscount.Text, bFont).Width, Y + 25)

                e.Graphics.DrawString("G.Total", bFont, Brushes.Black, 510, Y + 50)
                e.Graphics.DrawString(":", bFont, Brushes.Black, 590, Y + 50)
                e.Graphics.DrawString(Gtotal.Text, bFont, Brushes.Black, 720 - e.Graphics.MeasureString(Gtotal.Text, bFont).Width, Y + 50)

                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 150, Y + 25)
                e.Graphics.DrawString(":", bFont, Brushes.Black, 230, Y + 25)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, 360 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width, Y + 25)


                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 150, Y + 50)
                e.Graphics.DrawString(":", bFont, Brushes.Black, 230, Y + 50)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 360 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, Y + 50)

                e.Graphics.DrawLine(Pens.Black, 400, 440, 400, 530)

            Else
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 510, Y + 25)
                e.Graphics.DrawString(":", bFont, Brushes.Black, 590, Y + 25)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, 720 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width, Y + 25)


                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 510, Y + 50)
                e.Graphics.DrawString(":", bFont, Brushes.Black, 590, Y + 50)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 720 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, Y + 50)

            End If

            ' Sits at the left on the same baseline as Total.
            e.Graphics.DrawString("Printed By :", sFont, Brushes.Black, 50, Y)
            e.Graphics.DrawString(mdiform.Technician, sFont, Brushes.Black, 50, Y + 15)

            ' Set after all drawing, so every coordinate above is in the default page unit.
            e.Graphics.PageUnit = GraphicsUnit.Inch
        End If

    End Sub

    ''' <summary>
    ''' Prints a single page on which test names run down in columns that wrap back to the top.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        Dim x As Single
        ' Centers the title on x = 300 rather than on the page midpoint.
        x = CSng(300 - (e.Graphics.MeasureString("TEST REQUEST FORM", NFont).Width / 2))
        e.Graphics.DrawString("TEST REQUEST FORM", NFont, Brushes.Black, x, tMargin)
        e.Graphics.DrawLine(Pens.Black, 20, tMargin + 30, 560, tMargin + 30)

        e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 40, tMargin + 40)
        e.Graphics.DrawString("Name", pFont, Brushes.Black, 40, tMargin + 60)

        e.Graphics.DrawString(":", pFont, Brushes.Black, 100, tMargin + 40)
        e.Graphics.DrawString(":", pFont, Brushes.Black, 100, tMargin + 60)

        e.Graphics.DrawString(TxtBill.Text, bFont, Brushes.Black, 106, tMargin + 40)
        e.Graphics.DrawString(LblName.Text, bFont, Brushes.Black, 106, tMargin + 60)
        ' Prints the time the page is rendered, not the value of LblDate.
        e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), pFont, Brushes.Black, 350, tMargin + 40)

        e.Graphics.DrawString("Age/Sex ", pFont, Brushes.Black, 350, tMargin + 60)
        e.Graphics.DrawString(":" & LblAge.Text, pFont, Brushes.Black, 350 + 70, tMargin + 60)


        e.Graphics.DrawLine(Pens.Black, 20, tMargin + 80, 560, tMargin + 80)

        Dim MaxY As Integer = 750
        Dim LC As Integer = 180

        ' Each | segment is one entry in the form name^flag.
        Dim ListCount As Integer = TestsToRequest.Split("|").Count
        Dim X1 As Integer
        Dim Y As Integer = tMargin + 110
        Dim LineGap As Integer = 25
        ' Below 50 entries, X1 is 60 and columns are 240 apart. From 50 to 75, X1 keeps its
        ' default 0 and columns are 180 apart. Above 75, X1 is 20, the line gap drops to 20 and
        ' the bottom limit rises to 800.
        If ListCount < 50 Then
            X1 = 60
            LC = 240
        ElseIf ListCount > 75 Then
            X1 = 20
            LineGap = 20
            MaxY = 800
        End If
        For Each Line In TestsToRequest.Split("|")

            ' A segment without ^ has no index 1 and throws an exception. Flag G prints in suFont,
            ' any other flag in sFont.
            If Line.Split("^")(1) = "G" Then
                e.Graphics.DrawString(Line.Split("^")(0), suFont, Brushes.Black, X1, Y)
            Else
                e.Graphics.DrawString(Line.Split("^")(0), sFont, Brushes.Black, X1, Y)
            End If
            ' The silver rule spans the full width from 20 to 560 whatever column the entry sits
            ' in.
            e.Graphics.DrawLine(Pens.Silver, 20, Y + 15, 560, Y + 15)
            Y = Y + LineGap
            ' Wraps to a new column once Y passes MaxY. With tMargin 20, Y starts at 130 and
            ' reaches 755 after 25 entries at a gap of 25, so each column holds 25 entries.
            If Y > MaxY Then Y = tMargin + 110 : X1 = X1 + LC
        Next

        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub
End Class
