' Builds the account report views of the statements form into one grid from the scanning MySQL
' database. Choosing a report in cboType empties the party filter, refills the cboParty list where
' that report uses one, and runs the matching loader. The View button reruns the loader for the
' current choice without refilling the list. Each loader shown here clears the grid and queries
' the range between the two date pickers. It writes a dark title row and a light column-title row,
' then one row per record, through the shared fields cn, read, Query and raw. The formLoaded flag
' keeps the event handlers from loading anything until Load has built the connection.
Imports MySql.Data.MySqlClient
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on cboType_SelectedIndexChanged can bind to it.
    ''' </summary>
    Friend WithEvents cboType As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Stays False until the end of FrmStatements_Load, so index changes made while the form is
    ''' still being set up do not start a query on a connection that is not built yet.
    ''' </summary>
    Dim formLoaded As Boolean

    ''' <summary>
    ''' Sets the connection and the print font from the report settings, starts both dates on
    ''' today, then opens the DAILY STATEMENT once formLoaded lets the views run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made (set first in Load, Mono makes the window twice).
        MdiParent = mdiform
    End Sub

    Private Sub FrmStatements_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        ' The connection goes to the scanning schema on the host and port held by mdiform. Every
        ' loader below opens and closes this one shared object.
        cn = New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
        FontName = mdiform.rptFontname
        FontSize = mdiform.rptFontsize
        ' Both pickers start on the same day, and the queries compare with date() on both sides,
        ' so the first view covers the whole of today.
        DtpFromDate.Value = Now.Date
        DtpToDate.Value = Now.Date
        formLoaded = True
        ' Set only after formLoaded is True, because this assignment fires
        ' cboType_SelectedIndexChanged and the first report loads at once. Set earlier, the
        ' handler would return without loading anything.
        cboType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists payment vouchers in the picked date range. When cboParty holds a name, it shows only
    ''' that party's rows and adds a Description column in place of the party name. The TOTAL row
    ''' sums only the rows that were shown.
    ''' </summary>
    Private Sub LoadPayments()
        ' Clearing first is what makes Rows(0) and Rows(1) below the title and column-title rows
        ' of this run.
        DataGridView1.Rows.Clear()
        Try
            cn.Open()
            ' read is a field shared by all loaders. The reader left over from the previous report
            ' is closed before a new one is assigned.
            read.Close()

            Query = "SELECT Date(`Date`) as `Date`,`ID`, `PartyName`, `Amount`, `Type`, `Description` FROM scanning.payments "
            ' BETWEEN is inclusive and both sides are cut to a date. For example, From 01-Mar and
            ' To 01-Mar still matches a payment stamped 01-Mar 18:30.
            Query += "  where date(`Date`) between date(@FromDate) and date(@ToDate);"

            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@FromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@ToDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader

            ' With no rows in the range, nothing is added, so the grid stays empty with no header
            ' and no total.
            If (read.HasRows) Then
                raw = {" ", "PAYMENTS", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                ' The two layouts keep Amount in column 4, so the TOTAL row below lines up under
                ' it in either case.
                If cboParty.Text <> "" Then
                    raw = {"Date", "Voucher", "Type Of Payment", "Description", "Amount"}
                Else
                    raw = {"Date", "Voucher", "Party Name", "Type Of Payment", "Amount"}
                End If
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Black
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Dim total As Decimal
                While read.Read
                    If cboParty.Text <> "" Then
                        ' The party filter runs on this side, against every row of the date range,
                        ' and needs an exact text match with the combo. For example, amounts 100
                        ' for A and 50 for B with "A" chosen show one row and a total of 100.
                        If read("PartyName") = cboParty.Text Then
                            raw = {Format(read("Date"), "dd-MMM-yyyy"), read("ID"), read("Type"), read("Description"), read("Amount")}
                            total += read("Amount")
                            DataGridView1.Rows.Add(raw)
                        End If
                    Else
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), read("ID"), read("PartyName"), read("Type"), read("Amount")}
                        total += read("Amount")
                        DataGridView1.Rows.Add(raw)
                    End If

                End While
                ' TOTAL sits under column 3 and the sum under column 4, matching the Amount
                ' position in both header layouts.
                raw = {"", "", "", "TOTAL : ", total}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                ' Cells 3 through 7 of the total row are made bold, so the grid has to have at
                ' least eight columns.
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If

            cn.Close()

        Catch ex As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
                    MessageBoxIcon.Exclamation)
        Finally
            ' Runs after the Close above or after a database error, so the connection is released
            ' on both paths. Exceptions other than MySqlException are not caught here.
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as LoadPayments, but it reads the receipts table and uses receipt titles. Any
    ''' change to the column layout or filtering should be made in both methods.
    ''' </summary>
    Private Sub LoadReceipts()
        DataGridView1.Rows.Clear()
        Try
            cn.Open()
            read.Close()

            Query = "SELECT Date(`Date`) as `Date`,`ID`, `PartyName`, `Amount`, `Type`, `Description` FROM scanning.receipts "
            Query += "  where date(`Date`) between date(@FromDate) and date(@ToDate);"

            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@FromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@ToDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader

            If (read.HasRows) Then
                raw = {" ", "RECEIPTS", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                If cboParty.Text <> "" Then
                    raw = {"Date", "Voucher", "Type Of Receipt", "Description", "Amount"}
                Else
                    raw = {"Date", "Voucher", "Party Name", "Type Of Receipt", "Amount"}
                End If
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Black
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Dim total As Decimal
                While read.Read
                    If cboParty.Text <> "" Then
                        ' As with payments, only exact party-name matches are kept, and the total
                        ' covers only the rows added.
                        If read("PartyName") = cboParty.Text Then
                            raw = {Format(read("Date"), "dd-MMM-yyyy"), read("ID"), read("Type"), read("Description"), read("Amount")}
                            total += read("Amount")
                            DataGridView1.Rows.Add(raw)
                        End If
                    Else
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), read("ID"), read("PartyName"), read("Type"), read("Amount")}
                        total += read("Amount")
                        DataGridView1.Rows.Add(raw)
                    End If

                End While
                ' Amount stays in column 4 in both layouts, so the total goes there, with its
                ' label in column 3.
                raw = {"", "", "", "TOTAL : ", total}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If

            cn.Close()

        Catch ex As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
                    MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the filter list from the mdiform.AutoDr collection instead of the database, so it
    ''' needs no connection.
    ''' </summary>
    Private Sub LoadDoctor()
        cboParty.Items.Clear()

        For Each dr In mdiform.AutoDr
            cboParty.Items.Add(dr)
        Next
    End Sub
    ''' <summary>
    ''' Fills the filter list with each payment Type that appears once or more in the payments
    ''' table, with duplicates removed by the query.
    ''' </summary>
    Private Sub LoadTypes()
        cboParty.Items.Clear()
        Try
            cn.Open()
            Dim cmd As MySqlCommand
            read.Close()

            Query = "SELECT Distinct `Type` FROM scanning.payments;"

            cmd = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    cboParty.Items.Add(read("Type"))
                End While
            End If
            cn.Close()

        Catch ex As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
                    MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Supplier names come from the schema named by mdiform.ClientID, sorted A to Z. The same list
    ''' serves as the filter for both payments and receipts.
    ''' </summary>
    Private Sub LoadParties()
        cboParty.Items.Clear()
        Query = "SELECT `Name` FROM `" + mdiform.ClientID + "`.`suppliers` order by `Name` Asc"
        Try
            cn.Open()
            Dim cmd As MySqlCommand

            cmd = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    cboParty.Items.Add(read("Name"))
                End While
            End If
            cn.Close()

        Catch ex As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
                    MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each branch empties cboParty.Text first, so a newly picked report starts unfiltered. For
    ''' PAYMENTS and RECEIPTS, the party list is refilled before the data loads.
    ''' </summary>
    Private Sub cboType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboType.SelectedIndexChanged
        If formLoaded Then
            If cboType.Text = "DAILY STATEMENT" Then
                cboParty.Text = ""
                LoadDailySTT()
            ElseIf cboType.Text = "CANCELLED BILLS" Then
                cboParty.Text = ""
                LoadCancelled()
            ElseIf cboType.Text = "PENDING" Then
                cboParty.Text = ""
                ' PENDING swaps the list for the AutoDr names. AGENT WISE only empties the list
                ' here.
                cboParty.Items.Clear()
                LoadDoctor()
                LoadPending()
            ElseIf cboType.Text = "AGENT WISE" Then
                cboParty.Text = ""
                cboParty.Items.Clear()
                LoadAgentWise()
            ElseIf cboType.Text = "PAYMENTS" Then
                cboParty.Text = ""
                LoadParties()
                LoadPayments()
            ElseIf cboType.Text = "RECEIPTS" Then
                cboParty.Text = ""
                LoadParties()
                LoadReceipts()
            ElseIf cboType.Text = "TESTS BILLED" Then
                cboParty.Text = ""
                ' The text was just emptied, so LoadTestsWise clears the list and rebuilds it from
                ' the test names it returns.
                LoadTestsWise("BILLED")
            ElseIf cboType.Text = "TESTS PROCESSED" Then
                cboParty.Text = ""
                LoadTestsWise("PROCESSED")
            End If
        End If
        ' Runs whether or not the form has loaded. It undoes the right alignment that
        ' LoadTestsWise gives column 3 for TESTS PROCESSED, so other reports show that column
        ' left-aligned.
        If cboType.Text <> "TESTS PROCESSED" Then DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Counts how often each test name and rate pair appears on bills in the date range, and shows
    ''' rate times count as Amount. With no filter text, it also collects the test names into
    ''' cboParty so the user can pick one.
    ''' </summary>
    Private Sub LoadTestsWise(Type As String)
        DataGridView1.Rows.Clear()
        ' The list is rebuilt only when no test is picked. With a name picked, the list is kept so
        ' the choice stays valid.
        If cboParty.Text = "" Then cboParty.Items.Clear()

        Try
            cn.Open()
            Dim cmd As MySqlCommand
            read.Close()
            If Type = "BILLED" Then
                Query = "SELECT  a.`TestName`, a.`Rate`,  Count(a.`TestName`) as `tCount` "
                ' BILLED leaves out tests whose Rate is '0.00'. PROCESSED keeps them.
                Query += " From (Select `BillNo`, `TestName`, `Rate` from `scanning`.`Tests` where `Rate` <> '0.00') a "
                Query += " Left Join (Select `BillNo`, Date(`Date`) as `Date` from `scanning`.`Bill` where `status` <>'-1') b Using (`BillNo`) "
                ' Although this is a left join, the date condition on b drops any test whose bill
                ' is missing or has status '-1', because their Date is NULL. So only tests on live
                ' bills in the range are counted.
                Query += " where date(`Date`) between date(@FromDate) and date(@ToDate) " _
                 & " Group By a.`TestName`, a.`Rate`  order by `tCount`  Desc;"
            Else
                Query = "SELECT  a.`TestName`, a.`Rate`,  Count(a.`TestName`) as `tCount` "
                Query += " From (Select `BillNo`, `TestName`, `Rate` from `scanning`.`Tests`) a "
                Query += " Left Join (Select `BillNo`, Date(`Date`) as `Date` from `scanning`.`Bill` where `status` <>'-1') b Using (`BillNo`) "
                Query += " where date(`Date`) between date(@FromDate) and date(@ToDate) " _
                 & " Group By a.`TestName`, a.`Rate`  order by `tCount`  Desc;"
            End If

            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@FromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@ToDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader

            If (read.HasRows) Then
                raw = {"TESTS " + Type, "", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                raw = {"", "", "TestName", "Rate", "Test Count", "Amount"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                While read.Read
                    If cboParty.Text <> "" Then
                        If read("TestName") = cboParty.Text Then
                            ' Amount is worked out here. For example, Rate 250 and tCount 4 give
                            ' 1000.
                            raw = {"", "", read("TestName"), read("Rate"), read("tCount"), read("Rate") * read("tCount")}
                            DataGridView1.Rows.Add(raw)
                        End If
                    Else
                        raw = {"", "", read("TestName"), read("Rate"), read("tCount"), read("Rate") * read("tCount")}
                        DataGridView1.Rows.Add(raw)
                        ' Contains keeps each name once in the list, even when a name comes back
                        ' with more than one rate.
                        If Not cboParty.Items.Contains(read("TestName")) Then
                            cboParty.Items.Add(read("TestName"))
                        End If
                    End If
                End While
            End If
            ' Right-aligns column 3 (Rate) for the processed view. cboType_SelectedIndexChanged
            ' sets it back to left for other reports.
            If cboType.Text = "TESTS PROCESSED" Then DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If Type = "BILLED" Then
                DataGridView1.Columns(1).Width = 120
                DataGridView1.Columns(2).Width = 300
                DataGridView1.Columns(3).Width = 150
            Else
                DataGridView1.Columns(1).Width = 180
                DataGridView1.Columns(2).Width = 300
                DataGridView1.Columns(3).Width = 150
            End If
            cn.Close()

        Catch ex As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
                    MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reruns the loader for the current report with the current cboParty text as the filter, so a
    ''' picked party or test narrows the rows. The list itself is not reloaded. CANCELLED BILLS is
    ''' the only case where the filter text is emptied first.
    ''' </summary>
    Private Sub BtnView_Click(sender As Object, e As EventArgs) Handles BtnView.Click
        If formLoaded Then
            If cboType.Text = "DAILY STATEMENT" Then
                LoadDailySTT()
            ElseIf cboType.Text = "CANCELLED BILLS" Then
                cboParty.Text = ""
                LoadCancelled()
            ElseIf cboType.Text = "PENDING" Then
                LoadPending()
            ElseIf cboType.Text = "AGENT WISE" Then
                LoadAgentWise()
            ElseIf cboType.Text = "PAYMENTS" Then
                LoadPayments()
            ElseIf cboType.Text = "RECEIPTS" Then
                LoadReceipts()
            ElseIf cboType.Text = "TESTS BILLED" Then
                LoadTestsWise("BILLED")
            ElseIf cboType.Text = "TESTS PROCESSED" Then
                LoadTestsWise("PROCESSED")
            End If
        End If
    End Sub
End Class
