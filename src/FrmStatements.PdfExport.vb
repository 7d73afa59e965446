' Renders the rows of DataGridView1 into a landscape A4 PDF saved on the desktop, and wires up the
' form's export, print and detail-toggle controls. PDFStatment walks the grid from top to bottom.
' For each row it picks the font and band shading from the row's DefaultCellStyle.BackColor, then
' places the cells at fixed x positions, with columns 4 to 7 right-aligned. The form-level yPos
' carries the baseline across rows and pages, and a new page starts once it reaches 540. Printing
' goes through PrintDocument1 after the shared x is reset, and vSpace builds space padding for
' fixed-width text.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp
Imports Spire.Barcode
Imports System.IO
Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnView As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Form-level drawing state. The For loop in PDFStatment declares its own x, so inside that
    ''' loop x is the row index and this field is not touched.
    ''' </summary>
    Dim xPos As Single, yPos As Single, x As Integer
    '##########################################
    'Export Daily Statement To PDF
    Private Sub PDFStatment()
        ' PdfFonts.Use is called before any XFont below is constructed.
        PdfFonts.Use()

        ' Starting at 20 with a 15-point step per row puts the first band's baseline at 35.
        yPos = 20

        Dim vBrush As XSolidBrush

        Dim w As Single, PdfDoc As New PdfDocument
        Dim PdfFileName As String
        PdfDoc.Info.Title = "Created with EasyLab"

        Dim vFontname As String = mdiform.rptFontname
        ' Cell text is two points smaller than the report font, and the title line uses the full
        ' size; for example, rptFontsize 10 gives 8-point cells and a 10-point title.
        Dim vFontSize As Integer = mdiform.rptFontsize - 2
        Dim xFont As New XFont(vFontname, vFontSize)
        Dim xGraph As XGraphics, PdfText As String = ""
        Dim PdfTextFont As New XFont(vFontname, vFontSize + 2), PdfPage As PdfPage, i As Integer = 0

        PdfPage = PdfDoc.AddPage
        PdfPage.Size = PageSize.A4
        PdfPage.Orientation = PageOrientation.Landscape

        xGraph = XGraphics.FromPdfPage(PdfPage)

        Dim ScanRect As XRect

        Dim count As Integer = DataGridView1.Rows.Count - 1
        For x As Integer = 0 To count

            ' Each row advances 15 points and its band spans yPos-10 to yPos+5, so consecutive
            ' bands touch without gaps.
            yPos = yPos + 15

            ' The row colour selects the styling. DimGray rows get a bold font on a light gray
            ' fill, AliceBlue rows bold on AliceBlue, and Beige rows regular on Beige. Any other
            ' colour gets only an outlined, unfilled band 780 wide starting at x=25.
            If DataGridView1.Rows(x).DefaultCellStyle.BackColor = Color.DimGray Then
                xFont = New XFont(vFontname, vFontSize, XFontStyle.Bold)
                ScanRect = New XRect(25, yPos - 10, 780, 15)
                vBrush = New XSolidBrush(XColors.LightGray)
                xGraph.DrawRectangle(Pens.Silver, vBrush, ScanRect)
                ' Only a DimGray first row becomes a title: cells 0 to 4 are joined with spaces
                ' into one string drawn at x=30 in the larger font. Later DimGray rows fall
                ' through to normal per-cell drawing.
                If x = 0 Then
                    PdfText = DataGridView1.Rows(x).Cells(0).Value & "  " & DataGridView1.Rows(x).Cells(1).Value & "  " & DataGridView1.Rows(x).Cells(2).Value & "  " & DataGridView1.Rows(x).Cells(3).Value & " " & DataGridView1.Rows(x).Cells(4).Value
                    w = 300 - (xGraph.MeasureString(PdfText, xFont).Width / 2)
                Else
                    PdfText = ""
                End If
            ElseIf DataGridView1.Rows(x).DefaultCellStyle.BackColor = Color.AliceBlue Then
                xFont = New XFont(vFontname, vFontSize, XFontStyle.Bold)
                ScanRect = New XRect(25, yPos - 10, 780, 15)
                vBrush = New XSolidBrush(XColors.AliceBlue)
                xGraph.DrawRectangle(Pens.Silver, vBrush, ScanRect)
                PdfText = ""
            ElseIf DataGridView1.Rows(x).DefaultCellStyle.BackColor = Color.Beige Then
                xFont = New XFont(vFontname, vFontSize, XFontStyle.Regular)
                ScanRect = New XRect(25, yPos - 10, 780, 15)
                vBrush = New XSolidBrush(XColors.Beige)
                xGraph.DrawRectangle(Pens.Silver, vBrush, ScanRect)
                PdfText = ""
            Else
                xFont = New XFont(vFontname, vFontSize)
                xGraph.DrawRectangle(Pens.Silver, 25, yPos - 10, 780, 15)
                PdfText = ""
            End If

            'Draw Data
            For vCnt As Integer = 0 To DataGridView1.ColumnCount - 1
                ' While PdfText holds the title, the per-column layout is bypassed and the title
                ' is drawn at the same point on each column pass.
                If PdfText <> "" Then
                    xGraph.DrawString(PdfText, PdfTextFont, Brushes.Black, 30, yPos)
                Else
                    If vCnt = 0 Then
                        ' Columns 0 to 2 are left-aligned at fixed starts of 30, 90 and 150; empty
                        ' cells are skipped.
                        xPos = 30
                        If DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos, yPos)
                    ElseIf vCnt = 1 Then
                        xPos = 90
                        If DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos, yPos)
                    ElseIf vCnt = 2 Then
                        xPos = 150
                        If DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos, yPos)
                    ElseIf vCnt = 3 Then
                        ' For the TESTS PROCESSED type, column 3 is right-aligned so its text ends
                        ' at x=450; otherwise it starts at x=300.
                        If cboType.Text = "TESTS PROCESSED" Then
                            xPos = 450
                            If DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos - xGraph.MeasureString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont).Width, yPos)
                        Else
                            xPos = 300
                            If DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos, yPos)
                        End If
                    ElseIf vCnt = 4 Then
                        xPos = 550
                        ' Columns 4 to 7 end at x=550, 630, 710 and 780, because each string is
                        ' drawn at xPos minus its measured width. A value that Val reads as
                        ' positive is shown with two decimals, so "1234.5" becomes 1,234.50 under
                        ' a comma-grouping locale. Zero, negatives and non-numeric text are drawn
                        ' as stored.
                        If Val(DataGridView1.Rows(x).Cells(vCnt).Value) > 0 Then
                            xGraph.DrawString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont, Brushes.Black, xPos - xGraph.MeasureString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont).Width, yPos)
                        ElseIf DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then
                            xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos - xGraph.MeasureString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont).Width, yPos)
                        End If
                    ElseIf vCnt = 5 Then
                        xPos = 630
                        If Val(DataGridView1.Rows(x).Cells(vCnt).Value) > 0 Then
                            xGraph.DrawString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont, Brushes.Black, xPos - xGraph.MeasureString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont).Width, yPos)
                        ElseIf DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then
                            xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos - xGraph.MeasureString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont).Width, yPos)
                        End If
                    ElseIf vCnt = 6 Then
                        xPos = 710
                        If Val(DataGridView1.Rows(x).Cells(vCnt).Value) > 0 Then
                            xGraph.DrawString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont, Brushes.Black, xPos - xGraph.MeasureString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont).Width, yPos)
                        ElseIf DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then
                            xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos - xGraph.MeasureString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont).Width, yPos)
                        End If
                    ElseIf vCnt = 7 Then
                        xPos = 780
                        If Val(DataGridView1.Rows(x).Cells(vCnt).Value) > 0 Then
                            xGraph.DrawString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont, Brushes.Black, xPos - xGraph.MeasureString(FormatNumber(Val(DataGridView1.Rows(x).Cells(vCnt).Value), 2), xFont).Width, yPos)
                        ElseIf DataGridView1.Rows(x).Cells(vCnt).Value <> Nothing Then
                            xGraph.DrawString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont, Brushes.Black, xPos - xGraph.MeasureString(DataGridView1.Rows(x).Cells(vCnt).Value, xFont).Width, yPos)
                        End If
                    End If
                End If

            Next
            ' The check runs after a row is drawn, so the row that reaches 540 stays on the
            ' current page. Page one holds 35 rows (baselines 35 to 545). Each later page restarts
            ' at 40, so its first baseline is 55 and it holds 34 rows (55 to 550).
            If yPos >= 540 Then
                yPos = 40
                PdfPage = PdfDoc.AddPage
                PdfPage.Size = PageSize.A4
                PdfPage.Orientation = PageOrientation.Landscape
                xGraph = XGraphics.FromPdfPage(PdfPage)
            End If
        Next

        ' The file is named after the selected party, or after the statement type when no party is
        ' chosen. Both dates follow in dd-MMM-yyyy form, joined by -To-, and the combo text goes
        ' into the path unchanged.
        If cboParty.Text <> "" Then
            PdfFileName = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & cboParty.Text & "-" & Format(DtpFromDate.Value, "dd-MMM-yyyy") & "-To-" & Format(DtpToDate.Value, "dd-MMM-yyyy") & ".pdf"
        Else
            PdfFileName = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & cboType.Text & "-" & Format(DtpFromDate.Value, "dd-MMM-yyyy") & "-To-" & Format(DtpToDate.Value, "dd-MMM-yyyy") & ".pdf"
        End If
        ' Save is not wrapped in a Try here, so the confirmation below appears only after Save
        ' returns without an exception.
        PdfDoc.Save(PdfFileName)
        MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop)

    End Sub
    Private Sub BtnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExport.Click
        PDFStatment()
    End Sub
    Private Sub releaseObject(ByVal obj As Object)
        Try
            ' ReleaseComObject decrements the COM wrapper's reference count. Any exception, such
            ' as one from passing an object that is not a COM object, is swallowed, and GC.Collect
            ' runs in both cases.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        ' The shared x is set back to 0 before each print job, so a new job does not start with
        ' the value left by the previous one.
        x = 0
        PrintDocument1.Print()
    End Sub
    Public Function SetDefaultPrinter(ByVal strPrinterName As String) As Boolean
        ' strPrinterName is the name of the printer. Returns 'true' if success.
        Dim objPrinter As Object
        Try
            ' WScript.Network is created through late binding, so SetDefaultPrinter is resolved at
            ' run time. A missing COM component or a rejected printer name raises an exception,
            ' which turns into a False result.
            objPrinter = CreateObject("WScript.Network")
            objPrinter.SetDefaultPrinter(strPrinterName)

            Return True  ' Success
        Catch ex As Exception
            Return False ' Failure
        End Try
    End Function
    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged

    End Sub
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub chkDetailed_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDetailed.CheckedChanged
        ' PerformClick raises BtnView's Click event, so that handler runs again each time the box
        ' is ticked or cleared.
        BtnView.PerformClick()


    End Sub

End Class

' vSpace pads the printed columns of the statements and of customer1's text bill.
Module TextPadding
    ''' <summary>
    ''' Returns only the padding, not Value itself. The number of spaces is sLen minus Len(Value);
    ''' for example, "ABC" with sLen 8 gives five spaces.
    ''' </summary>
    Function vSpace(ByVal Value As String, ByVal sLen As Integer) As String
        vSpace = ""
        ' When Value is as long as sLen or longer, the loop does not run and an empty string is
        ' returned. Len(Nothing) is 0, so Nothing yields sLen spaces.
        For i As Integer = 1 To sLen - Len(Value)
            vSpace = vSpace & " "
        Next
    End Function
End Module
