' Records payments made to parties and shows each party's statement for the current accounting
' year. On load the form fills its party and type lists from the database. A saved payment picked
' in the search grid is copied into the entry fields, and the save button's caption decides
' whether those fields are inserted or updated. Whenever the party changes, a record loads or a
' save finishes, ShowBalance rebuilds DataGridView1. The PDF and Excel exports read that grid back
' and use the DimGray row colour to find total and balance rows. All database work shares one
' connection and one reader field, so each method opens and closes the connection itself and their
' calls must not overlap.
Imports MySql.Data.MySqlClient
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports OfficeOpenXml

Public Class FrmPayments
    Dim Query As String
    ''' <summary>
    ''' One connection object serves every query in the form, and each method opens it, runs its
    ''' commands and closes it. The server and port come from mdiform, while every table name is
    ''' qualified with mdiform.ClientID as its schema.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    ''' <summary>
    ''' Shared reader that each query replaces; ShowBalance closes it before running its next
    ''' command on the same connection, since a connection holds one open reader at a time.
    ''' </summary>
    Dim read As MySqlDataReader
    ''' <summary>
    ''' Scratch row buffer: each grid row is built here as a string array and passed to Rows.Add.
    ''' </summary>
    Dim raw() As String
    ''' <summary>
    ''' True while LoadData fills the fields, so that cboParty_TextChanged does not rebuild the
    ''' statement once for each field; LoadData calls ShowBalance itself at the end.
    ''' </summary>
    Dim LoadingData As Boolean = False
    ''' <summary>
    ''' Drawing position for PDFStatment in points: xPos is the current column's x, and yPos is the
    ''' current line's vertical position, advanced by 15 per line.
    ''' </summary>
    Dim xPos As Single = 160
    Dim yPos As Single = 0
    Dim x As Integer = 0
    ''' <summary>
    ''' Raises the form above the other MDI children whenever it gets focus.
    ''' </summary>
    Private Sub FrmPayments_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.BringToFront()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made (set first in Load, Mono makes the window twice).
        MdiParent = mdiform
    End Sub

    Private Sub FrmPayments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        Me.Left = 50
        Me.Top = 50
        ' New entries default to today's date with no time part.
        DtpDate.Value = Now.Date
        ' Both lists are filled once for each form load; LoadHead never clears cboType, and Load
        ' is its only caller.
        LoadParties()
        LoadHead()
    End Sub
    ''' <summary>
    ''' Refills cboParty with "Cash" first, then each supplier name in the order the query returns
    ''' them; a MySqlException is shown in a message box.
    ''' </summary>
    Private Sub LoadParties()
        cboParty.Items.Clear()
        cboParty.Items.Add("Cash")
        Query = "SELECT `Name` FROM `" & mdiform.ClientID & "`.`Suppliers`;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows = True Then
                While read.Read
                    cboParty.Items.Add(read.Item("Name"))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works as a toggle: a visible search grid is hidden, while a hidden one is placed at the
    ''' form's top left and filled by Search.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DataGridView2.Top = 33
        DataGridView2.Left = 12
        If DataGridView2.Visible = False Then
            Search()
        Else
            DataGridView2.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Lists every payment, newest first, in DataGridView2 with dates as yyyy-MMM-dd. Rows are
    ''' cleared only when the query returns some; with none the grid stays hidden and keeps whatever
    ''' it held before.
    ''' </summary>
    Private Sub Search()
        Query = "SELECT `Id`, `PartyName`, `Date`, `Amount`, `Description` FROM `" & mdiform.ClientID & "`.`Payments` order by `Date` Desc"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows = True Then
                DataGridView2.Rows.Clear()
                While read.Read
                    raw = New String() {read.Item("Id"), read.Item("PartyName"), Format(read.Item("Date"), "yyyy-MMM-dd"), read.Item("Amount"), read.Item("Description")}
                    DataGridView2.Rows.Add(raw)
                End While
                DataGridView2.Visible = True
                DataGridView2.Focus()
            Else
                DataGridView2.Visible = False
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    ''' <summary>
    ''' Clicking any cell of a listed payment loads that payment by the Id in column 0; a blank Id
    ''' is ignored.
    ''' </summary>
    Private Sub DataGridView2_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseClick
        If DataGridView2.CurrentRow.Cells(0).Value <> "" Then
            LoadData(DataGridView2.CurrentRow.Cells(0).Value)
        End If
    End Sub

    Private Sub DataGridView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown
        If e.KeyCode = Keys.Escape Then
            DataGridView2.Visible = False
        End If
    End Sub

    Private Sub DataGridView2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.LostFocus
    End Sub

    ''' <summary>
    ''' Enter moves through the entry fields in order: party, type, amount, then the save button
    ''' (see the other KeyDown handlers).
    ''' </summary>
    Private Sub cboParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown
        If e.KeyCode = Keys.Enter Then
            cboType.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Offers as payment types each distinct, trimmed Type already saved in payments, so the list
    ''' only holds types used in earlier entries.
    ''' </summary>
    Private Sub LoadHead()
        Query = "SELECT distinct `Type` FROM `" & mdiform.ClientID & "`.`payments`;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows = True Then
                While read.Read
                    cboType.Items.Add(Trim(read.Item("Type")))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the entry fields from the one payment whose id matches, bound as a parameter, then
    ''' puts the save button in update mode so the next save rewrites this row. When no row matches,
    ''' the user is told and the button goes back to insert mode.
    ''' </summary>
    Private Sub LoadData(ByVal sID As String)
        LoadingData = True
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Payments` WHERE (id=@id)"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@id", sID)
            read = cmd.ExecuteReader
            If read.HasRows = True Then
                While read.Read
                    TxtId.Text = Trim(read.Item("ID"))
                    cboParty.Text = Trim(read.Item("PartyName"))
                    cboType.Text = Trim(read.Item("Type"))
                    DtpDate.Value = Trim(read.Item("Date"))
                    TxtAmount.Text = Trim(read.Item("Amount"))
                    txtDesc.Text = Trim(read.Item("Description"))
                End While
                DataGridView2.Visible = False
                ' The caption is also the mode flag that BtnSave_Click tests: "&SAVE" inserts and
                ' any other caption updates. The ampersand gives the button its Alt access key.
                BtnSave.Text = "&UPDATE"
            Else
                MsgBox("Voucher Number  Incorrect")
                BtnSave.Text = "&SAVE"
                Exit Sub
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' ShowBalance runs once below, after LoadingData is cleared, for the party just loaded.
        cboParty.Focus()
        LoadingData = False
        ShowBalance()
    End Sub

    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Every change to the party text, typed or picked, rebuilds the statement by querying with the
    ''' text as it stands.
    ''' </summary>
    Private Sub cboParty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParty.TextChanged
        If LoadingData = False Then
            ShowBalance()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds DataGridView1 as the party's statement, with cr amounts in column 3 and dr amounts
    ''' in column 4. The opening balance goes to one of the two by its CrDr flag. Purchases and
    ''' receipts add to dr, while purchase returns and payments add to cr. Each of the two
    ''' transaction queries that returns rows ends with a DimGray Total row of the running sums. A
    ''' final Balance row shows the difference on the larger side.
    ''' </summary>
    Private Sub ShowBalance()
        Dim dr As Double
        Dim cr As Double
        Dim crstr As String
        Dim drstr As String
        Dim till_Date As String
        Dim fdate As String
        ' The range starts at 31 March before the current April-to-March year. In February of year
        ' Y it starts at (Y-1)-03-31, and in June of year Y at Y-03-31. fdate, the date on the
        ' opening-balance row, is the range's own start.
        If Now.Month < 4 Then
            till_Date = Now.Year - 1 & "-03-31"
            fdate = Now.Year - 1 & "-Mar-31"
        Else
            till_Date = Now.Year & "-03-31"
            fdate = Now.Year & "-Mar-31"
        End If
        DataGridView1.Rows.Clear()
        Try
            cn.Open()
            ' The opening balance comes from the supplier row whose Name equals the party text,
            ' dated with fdate.
            Query = "SELECT `OPBalance`, `CrDr` FROM `" & mdiform.ClientID & "`.`suppliers` where `Name`=@party;"

            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@party", cboParty.Text)
            read = cmd.ExecuteReader
            If read.HasRows = True Then
                While read.Read
                    ' A "Dr" flag counts the balance in dr (column 4); any other value counts it
                    ' in cr (column 3).
                    If read.Item("CrDr") = "Dr" Then
                        dr = dr + read.Item("OPBalance")
                        raw = New String() {fdate, "Opening Balance", "", "", read.Item("OPBalance")}
                        DataGridView1.Rows.Add(raw)
                    Else
                        cr = cr + read.Item("OPBalance")
                        raw = New String() {fdate, "Opening Balance", "", read.Item("OPBalance"), ""}
                        DataGridView1.Rows.Add(raw)
                    End If
                End While
            End If

            ' One union query returns purchases, purchase returns and payments from till_Date
            ' through today, both ends included, ordered by date. The literal 'Purchase' in the
            ' first SELECT has no alias, so its column is named Purchase and carries each row's
            ' kind across the whole union.
            Query = "SELECT `Date`,convert(`Invoice`, Char) as `VNO`,`PartyName`,'Purchase', `Total` from " & mdiform.ClientID & ".mpurchase where `PartyName`=@party " _
                    & " and date(`Date`) between date('" & till_Date & "') and date('" & Format(Now, "yyyy-MM-dd") & "') union select `Date`,convert(`ID`, Char) as `VNO`,`PartyName`,'Purchase Return', `Total`  FROM " & mdiform.ClientID & ".mpreturn where `PartyName`=@party and date(`Date`) between date('" & till_Date & "') and date('" & Format(Now, "yyyy-MM-dd") & "') union " & _
                    "SELECT `Date`, convert(`ID`, Char) as `VNO`,`PartyName`,'Payments', `Amount` as `Total` " & _
                    "FROM " & mdiform.ClientID & ".payments where `PartyName`=@party and date(`Date`) between date('" & till_Date & "') and date('" & Format(Now, "yyyy-MM-dd") & "') order by `Date`;"

            ' The opening-balance reader must be closed before the connection can run the next
            ' command.
            read.Close()
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@party", cboParty.Text)
            read = cmd.ExecuteReader
            If read.HasRows = True Then
                While read.Read
                    ' Only purchases count in dr; purchase returns and payments count in cr.
                    If read.Item("Purchase") = "Purchase" Then
                        crstr = ""
                        ' The amount is formatted first and that text is added to the sum, so each
                        ' sum adds exactly the figure shown in the row.
                        drstr = FormatNumber(CDbl(read.Item("Total")))
                        dr = dr + drstr
                    Else
                        crstr = FormatNumber(CDbl(read.Item("Total")))
                        cr = cr + crstr
                        drstr = ""
                    End If
                    raw = New String() {Format(read.Item("Date"), "yyyy-MMM-dd"), read.Item("Purchase"), read.Item("VNO"), crstr, drstr}
                    DataGridView1.Rows.Add(raw)
                End While
                ' This Total row holds the sums so far, opening balance included.
                raw = New String() {"", "", "Total", FormatNumber(cr), FormatNumber(dr)}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
                ' DimGray is the marker that the PDF and Excel exports use to find total and
                ' balance rows.
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
            End If
            ' Receipts come from a separate query over the same date range, and all of them count
            ' in dr.
            Query = "SELECT `Date`,convert(`ID`, Char) as `VNO`,`PartyName`, `Amount` as `Total` " & _
                    "FROM " & mdiform.ClientID & ".receipts where `PartyName`=@party and date(`Date`) between date('" & till_Date & "') and date('" & Format(Now, "yyyy-MM-dd") & "') order by `Date`;"

            read.Close()
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@party", cboParty.Text)
            read = cmd.ExecuteReader
            If read.HasRows = True Then
                While read.Read
                    drstr = FormatNumber(CDbl(read.Item("Total")))
                    dr = dr + drstr
                    raw = New String() {Format(read.Item("Date"), "yyyy-MMM-dd"), "Receipt", read.Item("VNO"), "", drstr}
                    DataGridView1.Rows.Add(raw)
                End While
                ' This second Total repeats the cumulative cr and dr with receipts added, so it is
                ' not a subtotal of receipts alone. When neither query returns rows, no Total row
                ' appears and the Balance row follows the opening balance directly.
                raw = New String() {"", "", "Total", FormatNumber(cr), FormatNumber(dr)}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
            End If
            ' Balance goes on the larger side, and ties go to column 4. Example: an opening Dr of
            ' 1000, one purchase of 500 and one payment of 700 give dr 1500 and cr 700, so 800
            ' appears in column 4.
            If cr > dr Then
                raw = New String() {"", "", "Balance", FormatNumber(cr - dr), ""}
            Else
                raw = New String() {"", "", "Balance", "", FormatNumber(dr - cr)}
            End If
            DataGridView1.Rows.Add(raw)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
            ' Tall enough for its 12 pt font: Mono draws no text in a row too low for it.
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Height = 30
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the fields for a new entry and puts the button back in insert mode. If the party text
    ''' was not already empty, clearing it fires cboParty_TextChanged, which rebuilds the statement
    ''' for an empty party, leaving a zero Balance row.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        TxtId.Text = ""
        cboParty.Text = ""
        DtpDate.Value = Now.Date
        txtDesc.Text = ""
        cboType.Text = ""
        ' The amount resets to "0.00", so the number check in BtnSave_Click passes until the
        ' user clears it.
        TxtAmount.Text = "0.00"
        BtnSave.Text = "&SAVE"
        cboParty.Focus()
    End Sub

    ''' <summary>
    ''' Saves only when there is a party, a type and an amount that IsNumeric accepts; otherwise it
    ''' just shows a message. The amount is stored as a Decimal and the date as yyyy-MM-dd text.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        If cboParty.Text <> "" And IsNumeric(TxtAmount.Text) And cboType.Text <> "" Then
            If BtnSave.Text = "&SAVE" Then
                Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Payments`(`PartyName`,`Date`,`Amount`,`Type`,`Description`)VALUES("
                Query = Query & "@party,@date,@amount,@type,@desc)"
            Else
                Query = "UPDATE `" & mdiform.ClientID & "`.`Payments` SET `PartyName` =@party,`Date` =@date,`Amount` =@amount,`Type` =@type,`Description` =@desc where `id`=@id;"
            End If
            Try
                cn.Open()
                Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@party", cboParty.Text)
                cmd.Parameters.AddWithValue("@date", Format(DtpDate.Value, "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@amount", Convert.ToDecimal(TxtAmount.Text))
                cmd.Parameters.AddWithValue("@type", cboType.Text)
                cmd.Parameters.AddWithValue("@desc", txtDesc.Text)
                ' @id is bound for both statements, but only the UPDATE uses it, matching the id
                ' shown in TxtId.
                cmd.Parameters.AddWithValue("@id", TxtId.Text)
                Dim result As Integer = cmd.ExecuteNonQuery()
                If result > 0 Then
                    ' LAST_INSERT_ID is kept per connection, so it is read on the same open
                    ' connection straight after the insert; after an update the command text
                    ' changes but is never run.
                    cmd.CommandText = "SELECT LAST_INSERT_ID()"
                    If BtnSave.Text = "&SAVE" Then
                        TxtId.Text = cmd.ExecuteScalar()
                    End If
                    MsgBox("Data Saved")
                    ' In update mode a second click rewrites the row just saved instead of adding
                    ' a copy.
                    BtnSave.Text = "&UPDATE"
                Else
                    MsgBox("Result not Saved")
                    Exit Sub
                End If
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
            ' Runs after a save and after a caught database error, but not when no row was
            ' affected, because that case exits earlier.
            ShowBalance()
        Else
            MsgBox("Please Enter Correct Data")
        End If
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
    End Sub
    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged

    End Sub

    Private Sub TxtAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtAmount.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnSave.Focus()
        End If
    End Sub

    Private Sub TxtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAmount.TextChanged

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub cboType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboType.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtAmount.Focus()
        End If
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged

    End Sub

    Private Sub BtnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExport.Click
        PDFStatment()
    End Sub
    ''' <summary>
    ''' Writes DataGridView1 to an A4 PDF on the Desktop: a bold title, a header line, then one
    ''' framed line per grid row. When the line position reaches 820, a new page starts and lines
    ''' restart at 40. Text uses the report font set in mdiform, two points smaller.
    ''' </summary>
    Private Sub PDFStatment()
        PdfFonts.Use()
        yPos = 50
        Dim document As New PdfDocument
        Dim savefname As String
        document.Info.Title = "Created with EasyLab"
        Dim fontname As String = mdiform.rptFontname
        Dim fontsize As Integer = mdiform.rptFontsize - 2
        Dim rowcount As Integer = 0
        Dim Normal As New XFont(fontname, fontsize)
        Dim Reverse As XFont
        Reverse = New XFont(fontname, fontsize, XFontStyle.Bold)
        'let us add a page 
        Dim page As PdfPage = document.AddPage()
        page.Size = PageSize.A4
        Dim graph As XGraphics = XGraphics.FromPdfPage(page)

        ' Draw the text
        graph.DrawString("STATEMENT - " & cboParty.Text, Reverse, Brushes.Black, 30, yPos)
        yPos = yPos + 15
        ' Each line gets a silver frame 565 points wide from x 25, running from 10 points above
        ' the text position to 5 below it.
        graph.DrawRectangle(Pens.Silver, 25, yPos - 10, 565, 15)
        graph.DrawString("Date", Reverse, Brushes.Black, 30, yPos)
        graph.DrawString("Particulars", Reverse, Brushes.Black, 110, yPos)
        graph.DrawString("Voucher No", Reverse, Brushes.Black, 250, yPos)
        graph.DrawString("Debit", Reverse, Brushes.Black, 420, yPos)
        graph.DrawString("Credit", Reverse, Brushes.Black, 520, yPos)
        Dim dc, dd, dcr As String
        For r As Integer = 1 To DataGridView1.Rows.Count
            yPos = yPos + 15
            ' DimGray rows, the totals and the balance, are drawn bold and use the summary layout
            ' below, with the label taken from cell 2 and the amounts from cells 3 and 4.
            If DataGridView1.Rows(r - 1).DefaultCellStyle.BackColor = Color.DimGray Then
                Normal = New XFont(fontname, fontsize, XFontStyle.Bold)
                graph.DrawRectangle(Pens.Silver, 25, yPos - 10, 565, 15)
                dc = DataGridView1.Rows(r - 1).Cells(2).Value
                dd = DataGridView1.Rows(r - 1).Cells(3).Value
                dcr = DataGridView1.Rows(r - 1).Cells(4).Value
            ElseIf DataGridView1.Rows(r - 1).DefaultCellStyle.BackColor = Color.AliceBlue Then
                Normal = New XFont(fontname, fontsize, XFontStyle.Bold)
                graph.DrawRectangle(Pens.Silver, 25, yPos - 10, 565, 15)
                dc = ""
                dd = ""
                dcr = ""
            Else
                Normal = New XFont(fontname, fontsize)
                graph.DrawRectangle(Pens.Silver, 25, yPos - 10, 565, 15)
                dc = ""
                dd = ""
                dcr = ""
            End If
            ' An A4 page is 842 points tall, so 820 leaves a small bottom margin.
            If yPos >= 820 Then
                yPos = 40
                page = document.AddPage()
                page.Size = PageSize.A4
                graph = XGraphics.FromPdfPage(page)
            End If
            For c As Integer = 0 To DataGridView1.ColumnCount - 1
                ' A summary row is drawn as label, colon, then the two amounts right-aligned to
                ' 450 and 550, instead of the column positions used for other rows.
                If dc <> "" Then
                    graph.DrawString(dc, Normal, Brushes.Black, 320, yPos)
                    graph.DrawString(":", Normal, Brushes.Black, 380, yPos)
                    graph.DrawString(dd, Normal, Brushes.Black, 450 - graph.MeasureString(dd, Normal).Width, yPos)
                    graph.DrawString(dcr, Normal, Brushes.Black, 550 - graph.MeasureString(dcr, Normal).Width, yPos)
                ElseIf c = 0 Then
                    xPos = 30
                    If DataGridView1.Rows(r - 1).Cells(c).Value <> Nothing Then
                        graph.DrawString(DataGridView1.Rows(r - 1).Cells(c).Value, Normal, Brushes.Black, xPos, yPos)
                    End If

                ElseIf c = 1 Then
                    xPos = 110
                    If DataGridView1.Rows(r - 1).Cells(c).Value <> Nothing Then
                        graph.DrawString(DataGridView1.Rows(r - 1).Cells(c).Value, Normal, Brushes.Black, xPos, yPos)
                    End If
                ElseIf c = 2 Then
                    xPos = 250
                    If DataGridView1.Rows(r - 1).Cells(c).Value <> Nothing Then
                        ' Voucher text is cut to its first 20 characters.
                        graph.DrawString(Mid(DataGridView1.Rows(r - 1).Cells(c).Value, 1, 20), Normal, Brushes.Black, xPos, yPos)
                    End If
                ElseIf c = 3 Then
                    ' Amounts are right-aligned by starting at the right edge minus their measured
                    ' width; a figure 60 points wide that ends at 450 starts at 390.
                    xPos = 450
                    graph.DrawString(DataGridView1.Rows(r - 1).Cells(c).Value, Normal, Brushes.Black, xPos - graph.MeasureString(DataGridView1.Rows(r - 1).Cells(c).Value, Normal).Width, yPos)
                ElseIf c = 4 Then
                    xPos = 550
                    graph.DrawString(DataGridView1.Rows(r - 1).Cells(c).Value, Normal, Brushes.Black, xPos - graph.MeasureString(DataGridView1.Rows(r - 1).Cells(c).Value, Normal).Width, yPos)
                End If
            Next
        Next
        ' The PDF goes to the Desktop. Its name is built from the party and DtpDate, not from
        ' today's date. Characters a file name can't hold, such as the "/" of "M/S", become "-".
        savefname = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & String.Join("-", cboParty.Text.Split(System.IO.Path.GetInvalidFileNameChars())) & "-" & Format(DtpDate.Value, "dd-MMMyyyy") & ".pdf"
        document.Save(savefname)
        MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop)
    End Sub

    ''' <summary>
    ''' Exports DataGridView1 to an .xlsx workbook that the user names. The header goes in row 1,
    ''' and grid row n goes in sheet row n+1. The grid's row colours carry over as fills, with
    ''' DimGray turned into light gray. Nothing is saved if the dialog is cancelled.
    ''' </summary>
    Private Sub btnXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXL.Click
        Dim pck As New ExcelPackage()
        pck.Workbook.Properties.Author = "Northwind Systems"
        pck.Workbook.Properties.Title = "EXPORTED Numbers"
        pck.Workbook.Properties.Subject = "NORTHWIND SYSTEMS"
        pck.Workbook.Properties.Created = DateTime.Now
        ' The worksheet takes the party's name, or the PDF's title word when no party is entered.
        Dim ws As ExcelWorksheet = pck.Workbook.Worksheets.Add(If(Trim(cboParty.Text) = "", "STATEMENT", cboParty.Text))


        Dim save As New System.Windows.Forms.SaveFileDialog()
        save.Filter = "Excel  File (*.xls)|*.xls*|All files (*.*)|*.*"
        save.Title = "SELECT EXCEL FILE NAME AND PATH"
        save.DefaultExt = "xlsx"
        ' The suggested name is the party text followed by DtpDate as dd-MMM-yyyy.
        save.FileName = cboParty.Text & "-" & Format(DtpDate.Value, "dd-MMM-yyyy") & ".xlsx"

        If save.ShowDialog() = DialogResult.OK Then
            If save.FileName <> "" Then
                ws.Row(1).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                ws.Row(1).Style.Fill.BackgroundColor.SetColor(Color.LightGray)
                ws.Row(1).Style.Font.Bold = True
                ws.Cells(1, 1).Value = "Date"
                ws.Cells(1, 2).Value = "Particulars"
                ws.Cells(1, 3).Value = "Voucher No"
                ws.Cells(1, 4).Value = "Debit"
                ws.Cells(1, 5).Value = "Credit"
                For x As Integer = 1 To DataGridView1.RowCount
                    If DataGridView1.Rows(x - 1).DefaultCellStyle.BackColor = Color.DimGray Then
                        ws.Row(x + 1).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                        ws.Row(x + 1).Style.Fill.BackgroundColor.SetColor(Color.LightGray)
                        ws.Row(x + 1).Style.Font.Bold = True
                    ElseIf DataGridView1.Rows(x - 1).DefaultCellStyle.BackColor = Color.AliceBlue Then
                        ws.Row(x + 1).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                        ws.Row(x + 1).Style.Fill.BackgroundColor.SetColor(Color.AliceBlue)
                        ws.Row(x + 1).Style.Font.Bold = True
                    ElseIf DataGridView1.Rows(x - 1).DefaultCellStyle.BackColor = Color.Beige Then
                        ws.Row(x + 1).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                        ws.Row(x + 1).Style.Fill.BackgroundColor.SetColor(Color.Beige)
                    End If
                    ' Column 1, the date, is always copied as text.
                    If Not IsNothing(DataGridView1.Item(0, x - 1).Value) Then
                        ws.Cells(x + 1, 1).Value = DataGridView1.Item(0, x - 1).Value.ToString
                    End If
                    If Not IsNothing(DataGridView1.Item(1, x - 1).Value) Then
                        ' Only text ending in a point and two digits becomes a number. For example,
                        ' "1,234.50" has its commas removed, is read by Val as 1234.5, and is shown
                        ' with format 0.00. Any other text is copied as it is.
                        If DataGridView1.Item(1, x - 1).Value.ToString Like "*.##" Then
                            ws.Cells(x + 1, 2).Value = Val(DataGridView1.Item(1, x - 1).Value.Replace(",", ""))
                            ws.Cells(x + 1, 2).Style.Numberformat.Format = "0.00"
                        Else
                            ws.Cells(x + 1, 2).Value = DataGridView1.Item(1, x - 1).Value.ToString
                        End If
                    End If

                    If Not IsNothing(DataGridView1.Item(2, x - 1).Value) Then
                        ' Columns 3 to 5 follow the same rule as column 2: voucher numbers with no
                        ' decimal part stay text, while amounts such as "800.00" become numbers.
                        If DataGridView1.Item(2, x - 1).Value.ToString Like "*.##" Then
                            ws.Cells(x + 1, 3).Value = Val(DataGridView1.Item(2, x - 1).Value.Replace(",", ""))
                            ws.Cells(x + 1, 3).Style.Numberformat.Format = "0.00"
                        Else
                            ws.Cells(x + 1, 3).Value = DataGridView1.Item(2, x - 1).Value.ToString
                        End If
                    End If

                    If Not IsNothing(DataGridView1.Item(3, x - 1).Value) Then
                        If DataGridView1.Item(3, x - 1).Value.ToString Like "*.##" Then
                            ws.Cells(x + 1, 4).Value = Val(DataGridView1.Item(3, x - 1).Value.Replace(",", ""))
                            ws.Cells(x + 1, 4).Style.Numberformat.Format = "0.00"
                        Else
                            ws.Cells(x + 1, 4).Value = DataGridView1.Item(3, x - 1).Value.ToString
                        End If
                    End If

                    If Not IsNothing(DataGridView1.Item(4, x - 1).Value) Then
                        If DataGridView1.Item(4, x - 1).Value.ToString Like "*.##" Then
                            ws.Cells(x + 1, 5).Value = Val(DataGridView1.Item(4, x - 1).Value.Replace(",", ""))
                            ws.Cells(x + 1, 5).Style.Numberformat.Format = "0.00"
                        Else
                            ws.Cells(x + 1, 5).Value = DataGridView1.Item(4, x - 1).Value.ToString
                        End If
                    End If
                Next
                ws.Cells.AutoFitColumns()
                ' A name that contains "xlsx" anywhere is saved as chosen; any other name gets
                ' ".xlsx" appended, so "Party.xls" is saved as "Party.xls.xlsx".
                If save.FileName.Contains("xlsx") Then
                    Dim fi As New System.IO.FileInfo(save.FileName)
                    pck.SaveAs(fi)
                    MsgBox("Data Exported Successfully", MsgBoxStyle.Information)
                Else
                    Dim fi As New System.IO.FileInfo(save.FileName & ".xlsx")
                    pck.SaveAs(fi)
                    MsgBox("Data Exported Successfully", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("No File Name Selected")
            End If
        End If
    End Sub

End Class
