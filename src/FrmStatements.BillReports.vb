' Builds three bill reports in DataGridView1 from the MySQL bill and billreceipt tables: cancelled
' bills, pending receipts and per-doctor totals. Each report clears the grid, opens the shared
' connection cn and runs a query for the DtpFromDate–DtpToDate range. It then adds a title row, a
' heading row, one row per result and a TOTAL row, building every row in the shared raw array. The
' shared reader read and the Query string are reused across reports. cn is closed after a
' successful run and disposed in Finally whichever way the method ends.
Imports MySql.Data.MySqlClient

Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    Dim Query As String
    Dim cn As MySqlConnection
    Dim read As MySqlDataReader
    Dim raw() As String

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboParty As System.Windows.Forms.ComboBox
    Friend WithEvents chkDetailed As System.Windows.Forms.CheckBox
    Friend WithEvents chkPending As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Lists bills with status '-1' in the date range. Summary mode still gives one row per bill,
    ''' but leaves the bill number, patient and doctor blank. Balance is Amount - Discount -
    ''' Received; for example, 1000 - 100 - 600 gives 300.
    ''' </summary>
    Private Sub LoadCancelled()
        Dim total As Decimal
        Dim discount As Decimal
        Dim received As Decimal
        DataGridView1.Rows.Clear()

        Try
            cn.Open()
            ' The patient name comes from a correlated subquery on Customer by Cid, so a bill with
            ' no matching customer gets a null Name.
            Query = "SELECT date(`Date`) as `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
            ' Received is the sum of the receipts with the same bill number on the same day, or 0
            ' when there is none. `Recieved` must keep the database column's spelling.
            Query += " IFNULL((Select sum(`Recieved`) from scanning.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
            ' Both sides go through date(), so the time of day is ignored and BETWEEN takes in
            ' both end days.
            Query += " FROM scanning.bill where date(`Date`) between date(@fromDate) and date(@toDate) and `status` ='-1';"
            Dim cmd As New MySqlCommand(Query, cn)
            ' The dates go in as yyyy-MM-dd parameters, not as text inside the query.
            cmd.Parameters.AddWithValue("@fromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@toDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader

            ' An empty range leaves the grid with no rows at all: no title, heading or total.
            If read.HasRows = True Then
                raw = {"CANCELLED", "BILLS", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " " & "TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.ForeColor = Color.White
                ' The grid was cleared above, so the title is row 0 and the heading row is row 1.
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                raw = {"Date", "BillNo", "Patient Name", "Doctor Name", "Bill Amount", "Discount", "Received", "Balance"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)


                While read.Read
                    If chkDetailed.Checked = False Then
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), "", "", "", read("Amount"), read("Discount"), read("Received"), read("Amount") - read("Discount") - read("Received")}
                    Else
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Doctor"), read("Amount"), read("Discount"), read("Received"), read("Amount") - read("Discount") - read("Received")}
                    End If
                    ' The grand totals add up every bill in both modes, so the TOTAL row matches
                    ' the bills read whether or not the detail columns are shown.
                    total += read("Amount")
                    discount += read("Discount")
                    received += read("Received")
                    DataGridView1.Rows.Add(raw)

                End While

                ' total - discount - received equals the sum of the Balance cells above it, since
                ' each row's balance is worked out from the same three values.
                raw = {"", "", "", "TOTAL : ", total, discount, received, total - discount - received}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                ' Only cells 3 to 7 are bolded: the TOTAL label and the four amount columns.
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Lists receipts, not bills, dated in the range. Each row shows the bill's amount and
    ''' discount, cash plus card received, and the receipt's Balance. Rows are filtered by cboParty
    ''' and chkPending. Unlike the other reports, this one fills no heading row with DimGray.
    ''' </summary>
    Private Sub LoadPending()
        Dim total As Decimal
        Dim discount As Decimal
        Dim pending As Decimal
        Dim received As Decimal
        DataGridView1.Rows.Clear()
        Try
            cn.Open()
            ' The shared reader from an earlier run is closed before a new one is opened on cn.
            read.Close()


            ' Each receipt row gets its bill's date, doctor and patient name through subqueries
            ' keyed on BillNo. A null Card becomes 0, so Recieved + Card can be added in code.
            ' bDate is selected but no row uses it.
            Query = "SELECT date(`Date`) as `rDate`,`BillNo`,`Amount`,`Discount`,`Recieved`, IFNULL(`Card`,0) as `Card`,`Balance`, (Select date(`Date`) from scanning.bill where `billreceipt`.`billNo`= `bill`.`billNo`) as `bDate`,"
            Query += " (Select `Doctor` from scanning.bill where `billreceipt`.`billNo`= `bill`.`billNo`) as `Doctor`, (Select `Name` from scanning.Customer "
            Query += " where (Select `Cid` from scanning.bill where `billreceipt`.`billNo`= `bill`.`billNo`)=`Customer`.`Cid`) as `Name`"
            Query += " FROM scanning.billreceipt where date(`Date`) between date(@fromDate) and date(@toDate);"
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@fromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@toDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader

            If read.HasRows = True Then
                raw = {"", "PENDING", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " " & "TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                raw = {"Date", "BillNo", "Patient Name", "Doctor Name", "Amount", "Discount", "Received", "Pending"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                While read.Read
                    ' With no doctor chosen, every receipt with a nonzero Balance is listed. With
                    ' a doctor chosen, only that doctor's receipts are listed, and chkPending
                    ' further keeps only those with a nonzero Balance. Doctor names are matched
                    ' without regard to letter case.
                    If cboParty.Text <> "" Then


                        If chkPending.Checked = True Then
                            If read("Doctor").ToString.ToUpper = cboParty.Text.ToUpper Then
                                ' Val reads the leading number of the value, so a balance of 0 or
                                ' 0.00 is left out.
                                If Val(read("Balance")) <> 0 Then

                                    raw = {Format(read("rDate"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Doctor"), read("Amount"), read("Discount"), read("Recieved") + read("Card"), read("Balance")}
                                    ' The Received column and its total both count cash and card
                                    ' together, so a receipt of 500 cash and 200 card shows 700.
                                    received = received + read("Recieved") + read("Card")
                                    total += read("Amount")
                                    discount += read("Discount")
                                    pending += read("Balance")
                                    DataGridView1.Rows.Add(raw)

                                End If
                            End If
                        Else
                            If read("Doctor").ToString.ToUpper = cboParty.Text.ToUpper Then
                                raw = {Format(read("rDate"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Doctor"), read("Amount"), read("Discount"), read("Recieved") + read("Card"), read("Balance")}
                                received = received + read("Recieved") + read("Card")
                                total += read("Amount")
                                discount += read("Discount")
                                pending += read("Balance")
                                DataGridView1.Rows.Add(raw)
                            End If

                        End If


                    Else
                        If Val(read("Balance")) <> 0 Then

                            raw = {Format(read("rDate"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Doctor"), read("Amount"), read("Discount"), read("Recieved") + read("Card"), read("Balance")}
                            received = received + read("Recieved") + read("Card")
                            total += read("Amount")
                            discount += read("Discount")
                            pending += read("Balance")
                            DataGridView1.Rows.Add(raw)

                        End If
                    End If
                End While

                ' Pending here is the sum of the stored Balance values, not total - discount -
                ' received as in the other reports.
                raw = {"", "", "", "TOTAL : ", total, discount, received, pending}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Totals the bills of the date range per doctor (Bill.Doctor), cancelled bills left out. The
    ''' summary gives one row per doctor with its bill count; the detailed form lists each doctor's
    ''' bills followed by a Beige subtotal row. A doctor chosen in cboParty limits the rows to that
    ''' doctor; with no filter the list is rebuilt from the names returned, as in LoadTestsWise.
    ''' </summary>
    Private Sub LoadAgentWise()
        ' The first group holds grand totals for the whole report. The d-prefixed values and
        ' Doctor hold the running subtotal of the doctor now being read in detailed mode.
        Dim total As Decimal, discount As Decimal, received As Decimal, bills As Integer
        Dim dTotal As Decimal, dDiscount As Decimal, dReceived As Decimal, Doctor As String = Nothing
        DataGridView1.Rows.Clear()
        ' A blank filter empties the list so it can be refilled below with the doctors found in
        ' this range. A chosen doctor keeps the list as it is.
        If cboParty.Text = "" Then cboParty.Items.Clear()
        Try
            cn.Open()
            If Not chkDetailed.Checked Then
                Query = "SELECT `Doctor`, count(`BillNo`) as `Bills`, sum(`Amount`) as `Amount`, sum(`Discount`) as `Discount`, "
                ' The inner subquery sums a bill's same-day receipts, cash plus card, or 0 if
                ' there are none. The outer sum then adds these per-bill amounts within each
                ' doctor's group.
                Query += " sum(IFNULL((Select sum(`Recieved` + IFNULL(`Card`,0)) from `" + mdiform.ClientID + "`.`billreceipt` where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0)) as `Received` "
                ' The schema name is taken from mdiform.ClientID and joined into the text, while
                ' the dates stay as parameters. Grouping by Doctor gives one summary row per
                ' distinct doctor value.
                Query += " FROM `" + mdiform.ClientID + "`.`bill` where date(`Date`) between date(@fromDate) and date(@toDate) and `status` <>'-1' group by `Doctor` order by `Doctor`;"
            Else
                Query = "SELECT date(`Date`) as `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
                Query += " IFNULL((Select sum(`Recieved` + IFNULL(`Card`,0)) from `" + mdiform.ClientID + "`.`billreceipt` where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
                ' Ordering by Doctor keeps each doctor's bills together, which the subtotal logic
                ' below depends on.
                Query += " FROM `" + mdiform.ClientID + "`.`bill` where date(`Date`) between date(@fromDate) and date(@toDate) and `status` <>'-1' order by `Doctor`, `BillNo`;"
            End If
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@fromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@toDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader

            If read.HasRows = True Then
                raw = {"AGENT", "WISE", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " " & "TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(0).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(0).DefaultCellStyle.ForeColor = Color.White
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                If Not chkDetailed.Checked Then
                    raw = {"", "", "Doctor Name", "Bills", "Bill Amount", "Discount", "Received", "Balance"}
                Else
                    raw = {"Date", "BillNo", "Patient Name", "Doctor Name", "Bill Amount", "Discount", "Received", "Balance"}
                End If
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                While read.Read
                    ' Doctor names match apart from letter case, as in LoadPending.
                    If cboParty.Text = "" Or read("Doctor").ToString.ToUpper = cboParty.Text.ToUpper Then
                        ' Each name is added only once, so the list ends up with the distinct
                        ' doctors seen.
                        If cboParty.Text = "" And Not cboParty.Items.Contains(read("Doctor").ToString) Then cboParty.Items.Add(read("Doctor").ToString)
                        If Not chkDetailed.Checked Then
                            ' The summary row's balance comes from the grouped sums. For example,
                            ' Amount 5000, Discount 500 and Received 3000 give 1500.
                            raw = {"", "", read("Doctor").ToString, read("Bills"), read("Amount"), read("Discount"), read("Received"), read("Amount") - read("Discount") - read("Received")}
                            ' The bill count is only kept in summary mode. The detailed TOTAL row
                            ' puts its label in the Bills column instead.
                            bills += read("Bills")
                        Else
                            ' Bills come ordered by doctor, so a new name closes the last doctor's subtotal.
                            If Doctor IsNot Nothing AndAlso Doctor.ToUpper <> read("Doctor").ToString.ToUpper Then
                                ' For example, with bills for A, A and then B, the first B row
                                ' writes A's subtotal before B's first bill is added. The subtotal
                                ' values are then reset for B.
                                AgentSubTotal(Doctor, dTotal, dDiscount, dReceived)
                                dTotal = 0 : dDiscount = 0 : dReceived = 0
                            End If
                            Doctor = read("Doctor").ToString
                            raw = {Format(read("Date"), "dd-MMM-yyyy"), read("BillNo"), read("Name").ToString, Doctor, read("Amount"), read("Discount"), read("Received"), read("Amount") - read("Discount") - read("Received")}
                            dTotal += read("Amount") : dDiscount += read("Discount") : dReceived += read("Received")
                        End If
                        total += read("Amount")
                        discount += read("Discount")
                        received += read("Received")
                        DataGridView1.Rows.Add(raw)
                    End If
                End While
                ' The last doctor's subtotal has no later name to trigger it, so it is written
                ' here, before TOTAL. In summary mode Doctor stays Nothing, so no subtotal rows
                ' are added.
                If Doctor IsNot Nothing Then AgentSubTotal(Doctor, dTotal, dDiscount, dReceived)

                If Not chkDetailed.Checked Then
                    raw = {"", "", "TOTAL : ", bills, total, discount, received, total - discount - received}
                Else
                    raw = {"", "", "", "TOTAL : ", total, discount, received, total - discount - received}
                End If
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                ' This bolds the whole TOTAL row, unlike the other reports, which bold only cells
                ' 3 to 7.
                DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds one doctor's subtotal row to the detailed AGENT WISE report.
    ''' </summary>
    Private Sub AgentSubTotal(Doctor As String, total As Decimal, discount As Decimal, received As Decimal)
        ' The doctor's name takes the place of the TOTAL label, and the balance is worked out from
        ' the passed values. For example, 2000 - 200 - 1500 gives 300. The row is shaded Beige so
        ' it stands apart from the bill rows and the AliceBlue TOTAL row.
        raw = {"", "", "", Doctor, total, discount, received, total - discount - received}
        DataGridView1.Rows.Add(raw)
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).DefaultCellStyle.BackColor = Color.Beige
    End Sub
End Class
