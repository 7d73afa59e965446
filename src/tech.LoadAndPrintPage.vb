Imports MySql.Data.MySqlClient
Imports System.IO

Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both print documents use the configured report printer. Setting chkPrinter here raises its
    ''' CheckedChanged handler, which writes the same value back to the shared setting.
    ''' </summary>
    Private Sub tech_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        PrintDocument1.PrinterSettings.PrinterName = mdiform.ReportPrinter
        PrintDocument2.PrinterSettings.PrinterName = mdiform.ReportPrinter
        chkPrinter.Checked = mdiform.AskForPrinter
    End Sub

    ''' <summary>
    ''' A full six-digit bill number loads its results and sets the buttons by its status.
    ''' </summary>
    Private Sub TxtSid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSid.TextChanged
        ' Only a text of exactly six characters loads anything. Trimming a seven-character entry
        ' back to six loads again.
        If Len(TxtSid.Text) = 6 Then
            LoadResults(TxtSid.Text)
            LoadStatus()
        End If
    End Sub

    ''' <summary>
    ''' A changed value has to be saved before it can be printed.
    ''' </summary>
    Private Sub DGW1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        ' Only edits to the value column, column 2, disable printing.
        If e.ColumnIndex = 2 Then btnPrint.Enabled = False
    End Sub

    ''' <summary>
    ''' A click on a value cell lists the test's values from DefaultValues under the cell.
    ''' </summary>
    Private Sub DGW1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick
        ComboBox1.Visible = False
        ' The list is hidden first, so any click closes an open one. Or evaluates both sides, and
        ' a header click (RowIndex -1) also exits here.
        If e.ColumnIndex <> 2 Or e.RowIndex < 0 Then Exit Sub
        ComboBox1.Items.Clear()
        ' The schema name is joined into the text. Test (cell 1) and section (cell 6) go in as
        ' parameters, and & "" turns an empty cell into an empty string.
        Query = "SELECT `Value` FROM `" & mdiform.ClientID & "`.`defaultvalues` WHERE `Test`=@Test and `Section`=@Section;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Test", DGW1.Rows(e.RowIndex).Cells(1).Value & "")
            cmd.Parameters.AddWithValue("@Section", DGW1.Rows(e.RowIndex).Cells(6).Value & "")
            read = cmd.ExecuteReader
            While read.Read
                ComboBox1.Items.Add(read("Value"))
            End While
            cn.Close()
        Catch myerror As MySqlException
            ' On a MySQL error the list stays empty, so no list is shown. Other exception types
            ' are not caught here.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ' The connection is disposed on every path, after success and after an error.
            cn.Dispose()
        End Try
        ' The list sits just under the value cell, at its width. For example, with the grid at
        ' Left 10 and Top 80 and a cell at X 300 and Bottom 64, it opens at (310, 144).
        If ComboBox1.Items.Count > 0 Then
            Dim cell As Rectangle = DGW1.GetCellDisplayRectangle(2, e.RowIndex, False)
            ComboBox1.SetBounds(DGW1.Left + cell.X, DGW1.Top + cell.Bottom, cell.Width, ComboBox1.Height)
            ComboBox1.Visible = True
            ComboBox1.Focus()
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Index -1 after Items.Clear is ignored. Writing the value raises CellValueChanged on
        ' column 2, which disables printing until the next save.
        If ComboBox1.SelectedIndex >= 0 Then DGW1.CurrentRow.Cells(2).Value = ComboBox1.SelectedItem
    End Sub

    Private Sub ComboBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox1.KeyDown
        ' Escape only closes the list. A value already picked stays in the cell.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            ComboBox1.Visible = False
            DGW1.Focus()
        End If
    End Sub

    Private Sub ComboBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBox1.MouseClick
        ComboBox1.Visible = False
        DGW1.Focus()
    End Sub

    Private Sub ComboBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.LostFocus
        ComboBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Moves the current row one place up or down; Save keeps the new order.
    ''' </summary>
    Private Sub BtnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUp.Click, BtnDown.Click
        Dim i As Integer = DGW1.CurrentRow.Index
        ' The target is one row up or down. For example, with 5 rows, moving row 4 down gives 5,
        ' which is past the end, so nothing moves.
        Dim j As Integer = IIf(sender Is BtnUp, i - 1, i + 1)
        If j < 0 Or j > DGW1.Rows.Count - 1 Then Exit Sub
        Dim row As DataGridViewRow = DGW1.Rows(i)
        DGW1.Rows.RemoveAt(i)
        ' The same row object is inserted again, so its cells and colours go with it. The current
        ' cell follows the row, so repeated clicks keep moving it.
        DGW1.Rows.Insert(j, row)
        DGW1.CurrentCell = DGW1.Rows(j).Cells(1)
    End Sub

    Private Sub tech_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseClick, GroupBox1.Enter
        ComboBox1.Visible = False
        LstHistory.Visible = False
    End Sub

    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        lblStatus.Visible = False
    End Sub

    Private Sub tech_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' For example, a client area of 800x600 with the grid's Top at 120 gives a grid of 794 x
        ' 475.
        DGW1.Width = Me.ClientSize.Width - 6
        DGW1.Height = Me.ClientSize.Height - DGW1.Top - 5
    End Sub

    ''' <summary>
    ''' When the user closes the screen, the day list shows the statuses it has changed.
    ''' </summary>
    Private Sub tech_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing for any other reason, such as the application exiting, does not refresh the
        ' list.
        If e.CloseReason = CloseReason.UserClosing Then mdiform.PopulateTree()
    End Sub

    ''' <summary>
    ''' The printed report, laid out in points as PdfReport lays out the PDF, on the report margins:
    ''' letterhead, patient block and barcode, column titles, then the grid rows from StartTest until
    ''' the page is full or a row asks for a new page, and the signature with the page label or the
    ''' end mark at the foot. A run from the first page records where each page starts in PageSE and
    ''' counts TotalPages; Print This Page (PrintSingle) prints page PrintPage from there.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        g.PageUnit = GraphicsUnit.Point
        ' Text is placed by its foot, as PDFsharp places it by its baseline.
        drawFormat.LineAlignment = StringAlignment.Far
        Dim T As Action(Of String, Font, Single, Single) = Sub(s, f, x, y) g.DrawString(s, f, Brushes.Black, x, y, drawFormat)
        ' Lines turns an empty cell into one empty line and splits on ",,". For example, "12,,15"
        ' gives the two lines "12" and "15".
        Dim Lines As Func(Of Object, String()) = Function(v) (v & "").Replace(",,", vbLf).Split(vbLf)
        Dim FirstPage As Boolean = PrintSingle Or StartTest = 0
        If PrintSingle Then
            ' PrintPage is 1-based, so page 2 starts at the row stored in PageSE(1) during an
            ' earlier full run.
            StartTest = PageSE(PrintPage - 1)
            PageNumber = PrintPage
        Else
            ' A full run starting at row 0 clears the list and then adds each page's first row.
            ' For example, pages starting at rows 0, 14 and 27 give {0, 14, 27}.
            If StartTest = 0 Then PageSE.Clear() : PageNumber = 0
            PageSE.Add(StartTest)
            PageNumber += 1
        End If
        TMargin = mdiform.TopMargin
        BMargin = mdiform.BottomMargin
        ' The patient, the signature and the letterhead are read once a print run, as PdfReport reads them once.
        If FirstPage Then
            SetCustomerDetails(TxtSid.Text)
            SetSignDetails()
            SetHeaderNFooter()
            ' The images are made once per run and reused on later pages.
            If Not IsNothing(Header) Then HeaderImage = Image.FromStream(Header)
            If Not IsNothing(Footer) Then FooterImage = Image.FromStream(Footer)
            If Not IsNothing(TechSign) Then Signature = Image.FromStream(TechSign)
        End If
        ' The header fills the top margin less 15 pt, and the footer fills the bottom margin band.
        ' For example, TMargin 120 gives a 600 x 105 header.
        If ShowHead And Not IsNothing(Header) Then g.DrawImage(HeaderImage, 0, 0, 600, TMargin - 15)
        If ShowHead And Not IsNothing(Footer) Then g.DrawImage(FooterImage, 0, 840 - BMargin, 600, BMargin)

        T("Name", pFont, 35, TMargin)
        T("Age/Sex", pFont, 35, TMargin + 15)
        T("Doctor", pFont, 35, TMargin + 30)
        T("SID No", pFont, 35, TMargin + 45)
        T(":  " & CustomerName, bFont, 95, TMargin)
        T(":  " & cAge & " / " & cSex, pFont, 95, TMargin + 15)
        T(":  " & DoctorName, pFont, 95, TMargin + 30)
        T(":  " & TxtSid.Text, bFont, 95, TMargin + 45)
        T("Sample Received On", pFont, 310, TMargin)
        T("Report Released On", pFont, 310, TMargin + 15)
        T(":  " & RegDate, pFont, 420, TMargin)
        T(":  " & ReportDate, pFont, 420, TMargin + 15)
        ' The barcode is optional. It is read as bytes, so the image holds no open file.
        If File.Exists(Application.UserAppDataPath & "\SampleID.jpg") Then
            Dim sampleImage As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Application.UserAppDataPath & "\SampleID.jpg")))
            g.DrawImage(sampleImage, 420, TMargin + 20, 140, 40)
            sampleImage.Dispose()
        End If
        ' Two rules frame the column titles, which sit on TMargin + 75 between them.
        g.DrawLine(Pens.Black, 25, TMargin + 60, 570, TMargin + 60)
        g.DrawLine(Pens.Black, 25, TMargin + 80, 570, TMargin + 80)
        T("Test Name", bFont, 40, TMargin + 75)
        T("Observed Values", bFont, 250, TMargin + 75)
        T("Normal Value ", bFont, 380, TMargin + 75)

        ' The first row starts 25 pt below the lower rule.
        Dim Yfont As Single = TMargin + 105
        Dim YHead As String = ""
        Dim A As Integer = StartTest
        Do While A < DGW1.Rows.Count
            Dim row As DataGridViewRow = DGW1.Rows(A)
            ' The page's first row always prints, so a break marker starts the next page instead
            ' of ending an empty one. The height check runs before a row is drawn. For example,
            ' BMargin 100 ends the page once y passes 640.
            If A > StartTest And (row.Cells(3).Value = "NewPage" Or row.Cells(3).Value.Contains("NP") Or row.Cells(1).Value = "PAGE BREAK" Or Yfont > 740 - BMargin) Then Exit Do
            ' Heading rows and rows with a value print; HideThis rows do not.
            If row.Cells(3).Value <> "HideThis" And (row.DefaultCellStyle.BackColor = Color.DarkSeaGreen Or row.Cells(2).Value <> "") Then
                ' A section title is centred on x 297 each time cell 6 changes. A blank section
                ' only resets YHead.
                If Trim(row.Cells(6).Value) <> YHead Then
                    YHead = Trim(row.Cells(6).Value)
                    If YHead <> "" Then
                        T(YHead, buFont, 297 - g.MeasureString(YHead, buFont).Width / 2, Yfont)
                        Yfont += g.MeasureString(YHead, buFont).Height + 10
                    End If
                End If
                If row.DefaultCellStyle.BackColor = Color.DarkSeaGreen Then
                    T(row.Cells(1).Value, uFont, 40, Yfont)
                    Yfont += 15
                Else
                    T(row.Cells(1).Value, pFont, 40, Yfont)
                    ' The sub-caption in cell 7 goes under the name and does not move Yfont.
                    If row.Cells(7).Value <> "" Then T(row.Cells(7).Value, sFont, 40, Yfont + g.MeasureString(row.Cells(1).Value, pFont).Height)
                    ' The width is measured on the whole value text, ",," included, and it sets
                    ' where the unit starts.
                    Dim ValueWidth As Single = g.MeasureString(row.Cells(2).Value, pFont).Width
                    For Each MyLine As String In Lines(row.Cells(2).Value)
                        T(MyLine, IIf(row.Cells(3).Value.Contains("Bold"), bFont, pFont), 270, Yfont)
                        Yfont += 15
                    Next
                    ' Yfont steps back to the last value line, where the unit and the normal range
                    ' begin.
                    Yfont -= 15
                    ' A leading "^" prints the unit in the small font.
                    Dim UnitFont As Font = IIf(Mid(row.Cells(4).Value, 1, 1) = "^", sFont, pFont)
                    Dim cLine As Integer = 0
                    ' Mid from 2 drops the "^" before the unit is split into lines.
                    For Each MyLine As String In Lines(Mid(row.Cells(4).Value, IIf(UnitFont Is sFont, 2, 1)))
                        T(MyLine, UnitFont, 270 + ValueWidth + 5, Yfont + cLine * 15)
                        cLine += 1
                    Next
                    ' These lines move Yfont past the row. Lines never returns an empty array, so
                    ' a blank range still adds 15 pt.
                    For Each MyLine As String In Lines(row.Cells(5).Value)
                        T(MyLine, pFont, 380, Yfont)
                        Yfont += 15
                    Next
                End If
                ' A comment adds 10 pt before it, 12 pt for each line and 12 pt after.
                If row.Cells(8).Value <> "" Then
                    Yfont += 10
                    For Each MyLine As String In Lines(row.Cells(8).Value)
                        T(MyLine, CommentFont, 40, Yfont)
                        Yfont += 12
                    Next
                    Yfont += 12
                End If
                Yfont += 10
            End If
            A += 1
        Loop

        ' The last page is reached only when the loop ran past the final row rather than breaking.
        Dim LastPage As Boolean = A >= DGW1.Rows.Count
        ' TechDetails must split on CR into at least two parts. The wider of the two lines ends at
        ' x 520, so widths of 80 and 120 give x 400.
        Dim Sign() As String = TechDetails.Split(vbCr)
        Dim MyXpos As Single = 520 - Math.Max(g.MeasureString(Sign(0), pFont).Width, g.MeasureString(Sign(1), pFont).Width)
        If Not IsNothing(TechSign) Then g.DrawImage(Signature, MyXpos, 780 - BMargin, 100, 55)
        T(Sign(0), pFont, MyXpos, 835 - BMargin)
        T(Sign(1), pFont, MyXpos - 10, 845 - BMargin)
        If LastPage Then
            T("***End of Report***", bFont, 297 - g.MeasureString("***End of Report***", bFont).Width / 2, Yfont + 30)
        ElseIf TotalPages <> 0 Then
            T("Page " & PageNumber & " of " & TotalPages, pageNumFont, 240, 830 - BMargin)
        End If

        If PrintSingle Or LastPage Then
            If Not PrintSingle Then TotalPages = PageNumber
            ' Resetting StartTest makes the next print begin at the first row. Only a full run
            ' stores TotalPages.
            StartTest = 0
            e.HasMorePages = False
        Else
            StartTest = A
            e.HasMorePages = True
        End If
        lblPages.Text = "Page " & PrintPreviewControl1.StartPage + 1 & " of " & TotalPages & " Pages"
    End Sub
End Class
