' Prints the statement grid, exports it to Excel, and keeps the monthly opening balance.
' PrintDocument1_PrintPage and btnXL_Click both walk DataGridView1, and both use a row's back
' colour to decide its fill and bold text. LoadOpening fills TxtOpBalance and HasOpening.
' btnOpBalance_Click then updates or inserts that month's row, and GetLastClosing starts from the
' box, so LoadOpening must run before either of them for the current From date. The three database
' methods share cn and the Query field: each opens cn for one command and disposes it in Finally.
' The date pickers are kept equal, and a From change reruns BtnView.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    ''' <summary>
    ''' Two-state button: its text "EDIT Opening" or "SAVE Opening" decides what the next click
    ''' does.
    ''' </summary>
    Friend WithEvents btnOpBalance As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds the opening balance for the From date's month and is read-only except between the EDIT
    ''' and SAVE clicks.
    ''' </summary>
    Friend WithEvents TxtOpBalance As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Set by LoadOpening when the month already has an opbalance row, and by a successful save, so
    ''' the next save updates instead of inserting.
    ''' </summary>
    Dim HasOpening As Boolean
    ''' <summary>
    ''' FontName and FontSize are the font family and size SetRowFont builds each row font from.
    ''' </summary>
    Dim FontName As String
    Dim FontSize As Integer
    ''' <summary>
    ''' Cached row font, replaced by SetRowFont only when the wanted style, name or size differs.
    ''' </summary>
    Dim pFont As Font
    ''' <summary>
    ''' Incremented once at the start of each printed page.
    ''' </summary>
    Dim PageNumber As Integer
    ''' <summary>
    ''' Called once per page and resumes from row x, so a page that sets HasMorePages makes the next
    ''' call start with the row that did not fit.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Rows are 18 units apart and begin at 40, so the first row sits at 58.
        PageNumber += 1

        ' a simple way to draw a table 
        Dim r As Rectangle
        yPos = 40

        ' Starts at x, so after a page break the overflowing row is printed again on the new page.
        For i As Integer = x To DataGridView1.Rows.Count - 1
            yPos = yPos + 18
            ' DimGray and AliceBlue rows are printed bold on a filled box, and every other row
            ' gets a regular font and an outline only; Beige rows only stand out in the Excel
            ' export.
            If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.DimGray Then
                SetRowFont(FontStyle.Bold)
                ' The box starts 2 units above the text line so the text sits inside its 18-unit
                ' height.
                r = New Rectangle(20, CInt(yPos - 2), 740, 18)
                e.Graphics.FillRectangle(Brushes.DimGray, r)
                e.Graphics.DrawRectangle(Pens.Black, 20, yPos - 2, 740, 18)


            ElseIf DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.AliceBlue Then
                SetRowFont(FontStyle.Bold)
                r = New Rectangle(20, CInt(yPos - 2), 740, 18)
                e.Graphics.FillRectangle(Brushes.AliceBlue, r)
                e.Graphics.DrawRectangle(Pens.Black, 20, yPos - 2, 740, 18)

            Else
                SetRowFont(FontStyle.Regular)
                e.Graphics.DrawRectangle(Pens.Black, 20, yPos - 2, 740, 18)
            End If

            ' With yPos starting at 58 and rising by 18, rows reach 1030 on the 55th row, so 54
            ' rows print per page before the break.
            If yPos >= 1020 Then
                x = i
                e.HasMorePages = True
                Return
            End If
            ' Reset on every row that fits, so after the last row it stays False and printing
            ' stops.
            e.HasMorePages = False

            For j As Integer = 0 To DataGridView1.ColumnCount - 1


                ' Column 0 starts at 40 and column 1 at 120, both left-aligned; column 2 at 190 is
                ' cut to its first 20 characters by Mid.
                If j = 0 Then

                    xPos = 40
                    e.Graphics.DrawString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont, Brushes.Black, xPos, yPos)

                ElseIf j = 1 Then

                    xPos = 120
                    e.Graphics.DrawString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont, Brushes.Black, xPos, yPos)

                ElseIf j = 2 Then

                    xPos = 190
                    e.Graphics.DrawString(Mid(CStr(DataGridView1.Rows(i).Cells(j).Value), 1, 20), pFont, Brushes.Black, xPos, yPos)

                ElseIf j = 3 Then
                    ' For "TESTS PROCESSED" column 3 is right-aligned on 450 by subtracting its
                    ' measured width; otherwise it starts at 340 and is cut to 16 characters.
                    If cboType.Text = "TESTS PROCESSED" Then
                        xPos = 450

                        e.Graphics.DrawString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont).Width, yPos)
                    Else
                        xPos = 340

                        e.Graphics.DrawString(Mid(CStr(DataGridView1.Rows(i).Cells(j).Value), 1, 16), pFont, Brushes.Black, xPos, yPos)
                    End If
                ElseIf j = 4 Then

                    ' Columns 4 to 7 are right-aligned on 530, 600, 680 and 760. Values whose Val
                    ' is above zero are shown with two decimals, so "12.5" prints as 12.50, while
                    ' zero, negative and non-numeric text prints as stored.
                    xPos = 530
                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then

                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont).Width, yPos)
                    End If

                ElseIf j = 5 Then

                    xPos = 600
                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then

                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont).Width, yPos)
                    End If

                ElseIf j = 6 Then

                    xPos = 680
                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then

                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont).Width, yPos)
                    End If

                ElseIf j = 7 Then

                    xPos = 760
                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then

                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(CStr(DataGridView1.Rows(i).Cells(j).Value), pFont).Width, yPos)
                    End If

                End If

            Next


        Next
    End Sub

    ''' <summary>
    ''' The early Return skips rebuilding when nothing changed, so rows of the same style reuse one
    ''' Font object; the old font is disposed before it is replaced.
    ''' </summary>
    Private Sub SetRowFont(ByVal style As FontStyle)
        If pFont IsNot Nothing AndAlso pFont.Style = style AndAlso pFont.Name = FontName AndAlso pFont.Size = FontSize Then Return
        If pFont IsNot Nothing Then pFont.Dispose()
        pFont = New Font(FontName, FontSize, style)
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Only a double-click in column 1 on a value with Val above zero, while chkDetailed is
        ' checked, opens FrmBill and puts that value into its TxtBill box.
        If DataGridView1.CurrentCell.ColumnIndex = 1 And Val(DataGridView1.CurrentCell.Value) > 0 Then
            If chkDetailed.Checked Then
                FrmBill.Show()
                FrmBill.BringToFront()
                FrmBill.TxtBill.Text = CStr(DataGridView1.CurrentCell.Value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the workbook in memory, asks for a path, and writes the grid only after OK; the Using
    ''' block disposes the package whether or not anything is saved.
    ''' </summary>
    Private Sub btnXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXL.Click

        Using epk As New ExcelPackage
            epk.Workbook.Properties.Author = "Northwind Tech"
            epk.Workbook.Properties.Title = "EXPORTED Numbers"
            epk.Workbook.Properties.Subject = "NORTHWIND TECH"
            ' The worksheet is added before the dialog, so a cancelled dialog simply discards an
            ' empty package.
            epk.Workbook.Properties.Created = Date.Now
            'Create Excel EPPlus Package based on ExcelPackage

            'Create Author and Title of Excel File
            Dim ws = epk.Workbook.Worksheets.Add("Numbers")
            Dim sflg As New SaveFileDialog
            'Add New Sheet to Work Book
            sflg.Filter = "Excel  File (*.xls)|*.xls*|All files (*.*)|*.*"
            sflg.Title = "SELECT EXCEL FILE NAME AND PATH"
            ' The suggested name joins type, party and the From date; when the two dates differ,
            ' the To date is added as well.
            sflg.DefaultExt = "xlsx"
            If DtpFromDate.Value = DtpToDate.Value Then
                sflg.FileName = cboType.Text & "-" & cboParty.Text & "-" & Format(DtpFromDate.Value, "dd-MMM-yyyy") & ".xlsx"
            Else
                sflg.FileName = cboType.Text & "-" & cboParty.Text & "-" & Format(DtpFromDate.Value, "dd-MMM-yyyy") & "-" & Format(DtpToDate.Value, "dd-MMM-yyyy") & ".xlsx"
            End If
            If sflg.ShowDialog = Windows.Forms.DialogResult.OK Then
                If sflg.FileName <> "" Then
                    ' Grid row i goes to sheet row i + 1 and grid column c to sheet column c + 1,
                    ' because EPPlus rows and columns start at 1.
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        ' DimGray rows become LightGray and bold in the sheet; AliceBlue rows keep
                        ' their colour and are bold; Beige rows are filled but not bold.
                        If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.DimGray Then
                            ws.Row(i + 1).Style.Fill.PatternType = ExcelFillStyle.Solid
                            ws.Row(i + 1).Style.Fill.BackgroundColor.SetColor(Color.LightGray)
                            ws.Row(i + 1).Style.Font.Bold = True
                        ElseIf DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.AliceBlue Then
                            ws.Row(i + 1).Style.Fill.PatternType = ExcelFillStyle.Solid
                            ws.Row(i + 1).Style.Fill.BackgroundColor.SetColor(Color.AliceBlue)
                            ws.Row(i + 1).Style.Font.Bold = True
                        ElseIf DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.Beige Then
                            ws.Row(i + 1).Style.Fill.PatternType = ExcelFillStyle.Solid
                            ws.Row(i + 1).Style.Fill.BackgroundColor.SetColor(Color.Beige)
                        End If
                        ' Cells whose value is Nothing are skipped and left empty in the sheet,
                        ' and column 0 is always written as text.
                        If Not IsNothing(DataGridView1(0, i).Value) Then
                            ws.Cells(i + 1, 1).Value = DataGridView1(0, i).Value.ToString
                        End If
                        If Not IsNothing(DataGridView1(1, i).Value) Then
                            ' Only text ending in a point and two digits is written as a number with a
                            ' 0.00 format, so "45.00" becomes 45 and "12.50" 12.5.
                            If DataGridView1(1, i).Value.ToString Like "*.##" Then
                                ws.Cells(i + 1, 2).Value = Val(DataGridView1(1, i).Value)
                                ws.Cells(i + 1, 2).Style.Numberformat.Format = "0.00"
                            Else
                                ws.Cells(i + 1, 2).Value = DataGridView1(1, i).Value.ToString
                            End If
                        End If
                        If Not IsNothing(DataGridView1(2, i).Value) Then
                            ' Columns 2 to 7 use the same "*.##" rule as column 1: a match becomes
                            ' a number with a 0.00 format, anything else is written as text.
                            If DataGridView1(2, i).Value.ToString Like "*.##" Then
                                ws.Cells(i + 1, 3).Value = Val(DataGridView1(2, i).Value)
                                ws.Cells(i + 1, 3).Style.Numberformat.Format = "0.00"
                            Else
                                ws.Cells(i + 1, 3).Value = DataGridView1(2, i).Value.ToString
                            End If
                        End If
                        If Not IsNothing(DataGridView1(3, i).Value) Then
                            If DataGridView1(3, i).Value.ToString Like "*.##" Then
                                ws.Cells(i + 1, 4).Value = Val(DataGridView1(3, i).Value)
                                ws.Cells(i + 1, 4).Style.Numberformat.Format = "0.00"
                            Else
                                ws.Cells(i + 1, 4).Value = DataGridView1(3, i).Value.ToString
                            End If
                        End If
                        If Not IsNothing(DataGridView1(4, i).Value) Then
                            If DataGridView1(4, i).Value.ToString Like "*.##" Then
                                ws.Cells(i + 1, 5).Value = Val(DataGridView1(4, i).Value)
                                ws.Cells(i + 1, 5).Style.Numberformat.Format = "0.00"
                            Else
                                ws.Cells(i + 1, 5).Value = DataGridView1(4, i).Value.ToString
                            End If
                        End If
                        If Not IsNothing(DataGridView1(5, i).Value) Then
                            If DataGridView1(5, i).Value.ToString Like "*.##" Then
                                ws.Cells(i + 1, 6).Value = Val(DataGridView1(5, i).Value)
                                ws.Cells(i + 1, 6).Style.Numberformat.Format = "0.00"
                            Else
                                ws.Cells(i + 1, 6).Value = DataGridView1(5, i).Value.ToString
                            End If
                        End If
                        If Not IsNothing(DataGridView1(6, i).Value) Then
                            If DataGridView1(6, i).Value.ToString Like "*.##" Then
                                ws.Cells(i + 1, 7).Value = Val(DataGridView1(6, i).Value)
                                ws.Cells(i + 1, 7).Style.Numberformat.Format = "0.00"
                            Else
                                ws.Cells(i + 1, 7).Value = DataGridView1(6, i).Value.ToString
                            End If
                        End If
                        If Not IsNothing(DataGridView1(7, i).Value) Then
                            If DataGridView1(7, i).Value.ToString Like "*.##" Then
                                ws.Cells(i + 1, 8).Value = Val(DataGridView1(7, i).Value)
                                ws.Cells(i + 1, 8).Style.Numberformat.Format = "0.00"
                            Else
                                ws.Cells(i + 1, 8).Value = DataGridView1(7, i).Value.ToString
                            End If
                        End If
                    Next
                    ' Runs after every value is written so that widths fit the final content.
                    ws.Cells.AutoFitColumns()

                    ' The check looks for "xlsx" anywhere in the name and is case-sensitive, so
                    ' "report.xls" is saved as "report.xls.xlsx".
                    If sflg.FileName.Contains("xlsx") Then
                        Dim savefile1 As FileInfo = New FileInfo(sflg.FileName)
                        epk.SaveAs(savefile1)
                        MsgBox("Data Exported Successfully", MsgBoxStyle.Information)
                    Else
                        Dim savefile1 As FileInfo = New FileInfo(sflg.FileName & ".xlsx")
                        epk.SaveAs(savefile1)
                        MsgBox("Data Exported Successfully", MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox("No File Name Selected", MsgBoxStyle.OkOnly)
                End If
            End If
        End Using

    End Sub
    ''' <summary>
    ''' The first click unlocks the box. The second click writes it for the month of the From date,
    ''' keyed as year-month-01 without zero padding (a March date gives "-3-01").
    ''' </summary>
    Private Sub btnOpBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpBalance.Click

        Dim s As String = DtpFromDate.Value.Year & "-" & DtpFromDate.Value.Month & "-01"
        Dim amount As String
        If btnOpBalance.Text = "EDIT Opening" Then
            btnOpBalance.Text = "SAVE Opening"
            TxtOpBalance.ReadOnly = False
        Else
            ' The update path sends the text as typed, while the insert path first parses it as a
            ' Decimal.
            If HasOpening Then
                Query = "UPDATE `" & mdiform.ClientID & "`.`opbalance` set `Amount` = @Amount WHERE `Date` = @Date Limit 1;"
                amount = TxtOpBalance.Text
            Else
                Query = "INSERT INTO  `" & mdiform.ClientID & "`.`opbalance`(`Date`,`Amount`)VALUES(@Date,@Amount)"
                ' Non-numeric text is rejected before saving and the box stays editable. Str adds
                ' a leading space for positive values, so 12.5 becomes " 12.5".
                Dim opAmount As Decimal
                If Not Decimal.TryParse(TxtOpBalance.Text, opAmount) Then
                    MsgBox("Enter a valid Opening Balance", MsgBoxStyle.Information)
                    Return
                End If
                amount = Str(opAmount)
            End If


            Try
                cn.Open()
                Dim cmd As MySqlCommand
                cmd = New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@Date", s)
                cmd.Parameters.AddWithValue("@Amount", amount)
                Dim i As Integer
                i = cmd.ExecuteNonQuery()
                ' ExecuteNonQuery returns the affected row count; zero means nothing was written,
                ' for example an UPDATE with no matching Date.
                If i > 0 Then
                    ' The month now has its row, so a further edit updates it.
                    HasOpening = True
                    BtnPrint.Focus()
                    MsgBox("Opening Balance is Successfully Updated", MsgBoxStyle.Information)
                Else
                    MsgBox("Record is not Updated")
                End If
                cn.Close()
            Catch myerror As MySql.Data.MySqlClient.MySqlException
                ' Only MySqlException is caught here; the message box's RetryCancel result is not
                ' read.
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try

            ' Runs after both success and a caught database error, so the box is locked again
            ' either way.
            btnOpBalance.Text = "EDIT Opening"
            TxtOpBalance.ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the opening balance saved for the From date's month (same key as btnOpBalance_Click)
    ''' in TxtOpBalance, or 0.00 when none is saved. HasOpening tells the save to update or insert.
    ''' </summary>
    Private Sub LoadOpening()
        Dim s As String = DtpFromDate.Value.Year & "-" & DtpFromDate.Value.Month & "-01"
        ' Reset before the query so that a missing row or a failed query leaves 0.00 and makes the
        ' next save insert.
        HasOpening = False
        TxtOpBalance.Text = "0.00"
        Try
            cn.Open()
            Query = "SELECT `Amount` FROM `" & mdiform.ClientID & "`.`opbalance` WHERE `Date` = @Date Limit 1;"
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Date", s)
            read = cmd.ExecuteReader
            ' Limit 1 means at most one row is read, and only its Amount is shown.
            If read.Read Then
                HasOpening = True
                TxtOpBalance.Text = read("Amount").ToString
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The closing of the day before the From date: the month's opening balance (TxtOpBalance,
    ''' read by LoadOpening) plus the cash taken from the first of the month up to that day,
    ''' counted as LoadDailySTT counts cash in hand: same-day receipts of bills not cancelled,
    ''' receipts on older bills and other receipts, less payments. Card amounts go to the bank.
    ''' </summary>
    Private Function GetLastClosing() As Double
        ' The month start uses the same unpadded year-month-01 form as LoadOpening and
        ' btnOpBalance_Click.
        Dim s As String = DtpFromDate.Value.Year & "-" & DtpFromDate.Value.Month & "-01"
        ' The range includes the first of the month and excludes the From date. When From is the
        ' first, no rows match, every IFNULL gives 0, and the result is just the opening balance.
        Dim range As String = " date(`Date`) >= date(@MonthStart) and date(`Date`) < date(@FromDate) "
        ' Val reads only the leading number of the box, so "0.00" gives 0 and "1,200" gives 1.
        GetLastClosing = Val(TxtOpBalance.Text)
        ' First term: for each bill in range with status other than '-1', the sum of its
        ' billreceipt rows dated the same day as the bill.
        Query = "SELECT IFNULL((SELECT sum(IFNULL((Select sum(`Recieved`) from `" & mdiform.ClientID & "`.`billreceipt` where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0)) "
        Query += " FROM `" & mdiform.ClientID & "`.`bill` where" & range & "and `status` <>'-1'),0) "
        ' Second term: billreceipt rows in range whose date differs from their bill's date, with
        ' no status filter.
        Query += " + IFNULL((SELECT sum(`Recieved`) FROM `" & mdiform.ClientID & "`.`billreceipt` where" & range & "and date(`Date`) <> (Select date(`Date`) from `" & mdiform.ClientID & "`.`bill` where `billreceipt`.`billNo`= `bill`.`billNo`)),0) "
        Query += " + IFNULL((SELECT sum(`Amount`) FROM `" & mdiform.ClientID & "`.`receipts` where" & range & "),0) "
        ' Example: an opening of 1000, 300 from the first two terms, 200 other receipts and 150
        ' payments gives 1000 + 300 + 200 - 150 = 1350.
        Query += " - IFNULL((SELECT sum(`Amount`) FROM `" & mdiform.ClientID & "`.`payments` where" & range & "),0) as `Closing`;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@MonthStart", s)
            cmd.Parameters.AddWithValue("@FromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            ' Each term is wrapped in IFNULL, so the scalar is a number even when no rows match.
            ' On a MySqlException this line is skipped and the result stays at the opening balance
            ' alone.
            GetLastClosing += CDbl(cmd.ExecuteScalar())
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Function

    Private Sub btnCount_Click(sender As Object, e As EventArgs) Handles btnCount.Click
        ' Restores NoteCount from a minimized or maximized state before showing it in front.
        With NoteCount
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With

    End Sub
    Private Sub DtpFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DtpFromDate.ValueChanged
        ' When mdiform.Status is 1 neither the sync nor the age limit applies, but the view still
        ' reruns.
        If mdiform.Status <> 1 Then
            If DtpFromDate.Value <> DtpToDate.Value Then
                ' Keeps both pickers on one day. Setting To here raises DtpToDate_ValueChanged,
                ' which finds the values equal and does nothing more.
                DtpToDate.Value = DtpFromDate.Value
            End If
            ' Counts whole days from the picked date to today, so a date five or more days back is
            ' rejected: on the 10th, the 5th is refused and the 6th allowed. Resetting to Now
            ' raises this handler again.
            If DateDiff(DateInterval.Day, DtpFromDate.Value.Date, Now.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) >= 5 Then
                MsgBox("You cannot See Data Older Than 5 Days", MsgBoxStyle.Information)
                DtpFromDate.Value = Now()

            End If
        End If
        ' Reruns the view for every From change, including ones cascaded from the To picker.
        BtnView.PerformClick()
    End Sub

    Private Sub DtpToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DtpToDate.ValueChanged
        If mdiform.Status <> 1 Then
            If DtpToDate.Value <> DtpFromDate.Value Then
                ' Changing From raises DtpFromDate_ValueChanged, which is what reruns BtnView
                ' after a To change; when the values are already equal, no view runs from here.
                DtpFromDate.Value = DtpToDate.Value
            End If
            ' Uses the same five-day rule as the From picker, and resetting To to Now cascades
            ' back through the From handler.
            If DateDiff(DateInterval.Day, DtpToDate.Value.Date, Now.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) >= 5 Then
                MsgBox("You cannot See Data Older Than 5 Days", MsgBoxStyle.Information)
                DtpToDate.Value = Now()
            End If
        End If
    End Sub


End Class
