' Builds a cash statement for the chosen date range into DataGridView1 from MySQL tables. It
' starts with an opening balance, then lists sales, receipts against bills dated on other days,
' other receipts and payments, and ends with a bank total and a cash-in-hand figure. One routine
' runs four queries in turn on the shared connection cn, reusing the shared reader read, the
' command text Query and the row array raw. chkDetailed chooses between day totals and per-bill or
' per-voucher rows, which changes both the SQL and the column each value lands in. Local Decimal
' totals carry from section to section into the closing cash-in-hand sum.
Imports MySql.Data.MySqlClient
Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole grid on each call. If the from date is later than the to date, every
    ''' BETWEEN matches nothing, and only the opening row and the closing block appear; cash in hand
    ''' then equals the opening value.
    ''' </summary>
    Private Sub LoadDailySTT()
        ' These totals start at zero. GCash takes both cash and card money from same-day bill
        ' receipts. GBank collects only the card part, from sales and from bill receipts, so that
        ' it can be taken out of the cash sum at the end.
        Dim GSales As Decimal, GDis As Decimal, GCash As Decimal, Gpayments As Decimal, GReceipts As Decimal, GOtherReceipts As Decimal
        ' These flags make sure the header of the bill-receipts section and of the other-receipts
        ' section is added once, on the first row that needs it.
        Dim GBank As Decimal, ExtraAddDone As Boolean, ExtraAddDonePay As Boolean
        ' The opening value is read after LoadOpening has run. It is used twice: in the first row,
        ' and as the starting term of the cash-in-hand sum at the end.
        LoadOpening()
        Dim open As Double = GetLastClosing()

        ' Clearing first matters because the later row indexes (count + 1, count + 2) assume that
        ' only this method has added rows since the clear.
        DataGridView1.Rows.Clear()
        If Not chkDetailed.Checked Then
            ' The opening figure goes to index 4 in summary mode and to index 6 in detailed mode.
            ' These are the same cells the CASH IN HAND row uses at the end, so both balances line
            ' up in one column.
            raw = {"Opening", "Balance on ", DtpFromDate.Value, "", Format(open, "0.00")}
        Else
            raw = {"Opening", "Balance on ", DtpFromDate.Value, "", "", "", Format(open, "0.00")}

        End If
        DataGridView1.Rows.Add(raw)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Try
            ' All four queries share this one connection. Each reader is closed before the next
            ' ExecuteReader, because a MySQL connection can have only one open reader at a time.
            cn.Open()
            If Not chkDetailed.Checked Then
                ' Summary mode gives one row per calendar day, with that day's bill amounts and
                ' discounts summed.
                Query = "SELECT date(`Date`) as `Date`, sum(`Discount`) as `Discount`,sum(`Amount`) as `Amount`,  "
                ' Only receipts dated on the bill's own day are matched, and all of them are
                ' added up per bill. IFNULL turns a bill with no same-day receipt into 0 so
                ' the sums and the balance arithmetic below stay numeric.
                Query += " sum(IFNULL((Select sum(`Recieved`) from scanning.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0)) as `Received`, "
                ' Card money is summed with the same same-day match as the cash received above. A
                ' day's collections are therefore split into these two columns.
                Query += " sum(IFNULL((Select sum(`Card`) from `" + mdiform.ClientID + "`.`billreceipt` where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0)) as `Card` "
                ' Both sides of BETWEEN are cut to a date, so the range includes every bill on the
                ' from and to days, whatever their time. Bills whose status is '-1' are left out
                ' of every sales figure.
                Query += " FROM scanning.bill where date(`Date`) between date('" + Format(DtpFromDate.Value, "yyyy-MM-dd") + "') and date('" + Format(DtpToDate.Value, "yyyy-MM-dd") + "')  and `status` <>'-1' group by date(`Date`) asc;"
            Else
                ' Detailed mode gives one row per bill. The patient name is looked up from the
                ' customer table by Cid; it comes back NULL if no customer matches.
                Query = "SELECT date(`Date`) as `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
                Query += " IFNULL((Select sum(`Recieved`) as `Recieved` from `" + mdiform.ClientID + "`.`billreceipt` where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received`, "
                Query += " IFNULL((Select sum(`Card`) from `" + mdiform.ClientID + "`.`billreceipt` where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Card` "
                Query += " FROM `" + mdiform.ClientID + "`.`bill` where date(`Date`) between date('" + Format(DtpFromDate.Value, "yyyy-MM-dd") + "') and date('" + Format(DtpToDate.Value, "yyyy-MM-dd") + "') and `status` <>'-1';"
            End If
            Dim bill_cmd As New MySqlCommand(Query, cn)
            read = bill_cmd.ExecuteReader
            ' If no bills fall in the range, the sales heading and total are skipped, and the
            ' sales totals stay zero for the closing sums.
            If read.HasRows Then
                If Not chkDetailed.Checked Then
                    raw = {"", "SALES", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White

                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                    ' The blank third column keeps Received at index 4. The other-receipts and
                    ' payments sections also use index 4 in summary mode, so amounts line up.
                    raw = {"Date", "Bill Amount", "Discount", "", "Received", "Balance"}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Else
                    raw = {"Detailed", "SALES", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White

                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                    raw = {"Date", "BillNo", "Patient Name", "Doctor Name", "Bill Amount", "Discount", "Received", "Balance"}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                End If

                While read.Read
                    If Not chkDetailed.Checked Then
                        ' The row balance is net bill minus money taken on the same day. For
                        ' example, Amount 1000, Discount 100, Received 500 and Card 200 give (1000
                        ' - 100) - (500 + 200) = 200 still due.
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), read("Amount"), read("Discount"), "", read("Received") + read("Card"), (read("Amount") - read("Discount")) - (read("Received") + read("Card"))}
                    Else
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Doctor"), read("Amount"), read("Discount"), read("Received") + read("Card"), (read("Amount") - read("Discount")) - (read("Received") + read("Card"))}
                    End If
                    ' These totals feed both the TOTAL row below and the final cash-in-hand
                    ' figure.
                    GSales += read("Amount") : GDis += read("Discount")
                    GCash = GCash + read("Received") + read("Card")
                    GBank += read("Card")

                    DataGridView1.Rows.Add(raw)
                End While
                If Not chkDetailed.Checked Then
                    ' The total balance uses the same formula as each row. With two days of
                    ' 1000/100/700 and 500/0/500, it gives 1500 - 100 - 1200 = 200.
                    raw = {"TOTAL : ", GSales, GDis, "", GCash, GSales - GDis - GCash, "", ""}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                Else
                    raw = {"", "", "", "TOTAL : ", GSales, GDis, GCash, GSales - GDis - GCash}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                End If

            End If
            ' The reader must close here before the next command can run on cn.
            read.Close()
            ' This reads every bill receipt dated in the range. It looks up the bill's own date
            ' (bDate), doctor and customer name by BillNo, and sorts by bill date.
            Query = "SELECT date(`Date`) as `rDate`,`BillNo`,`Recieved`,IFNULL(`Card`,0) as `Card`, (Select date(`Date`) from scanning.bill where `billreceipt`.`billNo`= `bill`.`billNo`) as `bDate`,"
            Query += " (Select `Doctor` from scanning.bill where `billreceipt`.`billNo`= `bill`.`billNo`) as `Doctor`, (Select `Name` from scanning.Customer "
            Query += " where (Select `Cid` from scanning.bill where `billreceipt`.`billNo`= `bill`.`billNo`)=`Customer`.`Cid`) as `Name`"
            Query += " FROM scanning.billreceipt where date(`Date`) between date('" + Format(DtpFromDate.Value, "yyyy-MM-dd") + "') and date('" + Format(DtpToDate.Value, "yyyy-MM-dd") + "') order by `bDate`;"
            bill_cmd = New MySqlCommand(Query, cn)

            GSales = 0
            GDis = 0
            ' count is the row index where this section's blank spacer will go. The section title
            ' then sits at count + 1 and the column header at count + 2. This holds because rows
            ' skipped by the date test add nothing before the header is inserted.
            Dim count As Integer = DataGridView1.Rows.Count
            read = bill_cmd.ExecuteReader
            If read.HasRows Then
                While read.Read

                    ' Receipts made on the bill's own day are skipped here. The sales query
                    ' already summed them into Received and Card for that bill, so listing them
                    ' again would count the money twice.
                    If read("rDate") <> read("bDate") Then
                        ' The header is added only when the first receipt for a bill from another
                        ' day turns up. If there is none, the whole section, including its total
                        ' row, stays absent.
                        If ExtraAddDone = False Then
                            raw = {""}
                            DataGridView1.Rows.Add(raw)
                            If Not chkDetailed.Checked Then
                                raw = {" ", "RECEIPTS", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White
                                DataGridView1.Rows(count + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                                raw = {"Date", "", "", "", "Received"}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(count + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                                DataGridView1.Rows(count + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                            Else
                                raw = {"OLD", "RECEIPTS", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White

                                DataGridView1.Rows(count + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                                raw = {"Date", "BillNo", "Patient Name", "Doctor Name", "", "", "Received", ""}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(count + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                                DataGridView1.Rows(count + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                            End If

                            ExtraAddDone = True
                        End If

                        If Not chkDetailed.Checked Then
                            ' Summary mode puts the receipt date and the bill's date side by side,
                            ' so the reader can see which earlier or later bill the money belongs
                            ' to.
                            raw = {Format(read("rDate"), "dd-MMM-yyyy"), Format(read("bDate"), "dd-MMM-yyyy"), "", "", read("Recieved") + read("Card")}
                            ' Card money here is added to GBank as well, so it is later taken back
                            ' out of cash in hand just like card money from sales.
                            GReceipts = GReceipts + read("Recieved") + read("Card") : GBank += read("Card")
                            DataGridView1.Rows.Add(raw)
                        Else
                            raw = {Format(read("rDate"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Doctor"), "", "", read("Recieved") + read("Card"), ""}
                            GReceipts = GReceipts + read("Recieved") + read("Card") : GBank += read("Card")
                            DataGridView1.Rows.Add(raw)
                        End If
                    End If
                End While

                ' The total is written only when the receipts summed to something other than zero.
                ' A section whose amounts cancel out exactly therefore shows no TOTAL row.
                If GReceipts <> 0 Then
                    If Not chkDetailed.Checked Then
                        raw = {"", "", "", "TOTAL : ", GReceipts}
                        DataGridView1.Rows.Add(raw)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    Else
                        raw = {"", "", "", "TOTAL : ", "", "", GReceipts, ""}
                        DataGridView1.Rows.Add(raw)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    End If
                End If
            End If
            read.Close()
            If Not chkDetailed.Checked Then
                ' Summary mode sums other receipts per day. Detailed mode lists each voucher with
                ' its party and type.
                Query = "SELECT date(`Date`) as `rDate`,sum(`Amount`)as `Amount`"
                Query += " FROM scanning.receipts where date(`Date`) between date('" + Format(DtpFromDate.Value, "yyyy-MM-dd") + "') and date('" + Format(DtpToDate.Value, "yyyy-MM-dd") + "') group by date(`Date`);"
            Else
                Query = "SELECT date(`Date`) as `rDate`,`ID`,`PartyName`,`Amount`,`Type`"
                Query += " FROM scanning.receipts where date(`Date`) between date('" + Format(DtpFromDate.Value, "yyyy-MM-dd") + "') and date('" + Format(DtpToDate.Value, "yyyy-MM-dd") + "');"

            End If
            bill_cmd = New MySqlCommand(Query, cn)

            GSales = 0
            GDis = 0
            ' This index works the same way as in the bill-receipts section: spacer at count,
            ' title at count + 1, column header at count + 2.
            count = DataGridView1.Rows.Count
            read = bill_cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' Every row passes this test, so the header is added on the first row read. In
                    ' effect, the section appears only when the query returns rows.
                    If ExtraAddDonePay = False Then
                        raw = {""}
                        DataGridView1.Rows.Add(raw)

                        If Not chkDetailed.Checked Then
                            raw = {"OTHER", "RECEIPTS", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                            DataGridView1.Rows.Add(raw)
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White
                            DataGridView1.Rows(count + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                            raw = {"Date", "", "", "", "Received"}
                            DataGridView1.Rows.Add(raw)
                            DataGridView1.Rows(count + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                            DataGridView1.Rows(count + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        Else
                            raw = {"OTHER", "RECEIPTS", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                            DataGridView1.Rows.Add(raw)
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White
                            DataGridView1.Rows(count + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                            raw = {"Date", "Voucher#", "Party Name", "Payment Type", "", "", "Received", ""}
                            DataGridView1.Rows.Add(raw)
                            DataGridView1.Rows(count + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                            DataGridView1.Rows(count + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        End If

                        ExtraAddDonePay = True
                    End If
                    If Not chkDetailed.Checked Then
                        raw = {Format(read("rDate"), "dd-MMM-yyyy"), "", "", "", read("Amount")}
                        ' This total is added in full to cash in hand. No card part is split out
                        ' for these receipts.
                        GOtherReceipts += read("Amount")
                        DataGridView1.Rows.Add(raw)
                    Else
                        raw = {Format(read("rDate"), "dd-MMM-yyyy"), read("ID"), read("PartyName"), read("Type"), "", "", read("Amount"), ""}
                        GOtherReceipts += read("Amount")
                        DataGridView1.Rows.Add(raw)
                    End If
                End While
                If GOtherReceipts <> 0 Then
                    If Not chkDetailed.Checked Then
                        raw = {"", "", "", "TOTAL : ", GOtherReceipts}
                        DataGridView1.Rows.Add(raw)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    Else
                        raw = {"", "", "", "TOTAL : ", "", "", GOtherReceipts, ""}
                        DataGridView1.Rows.Add(raw)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    End If
                End If
            End If
            read.Close()
            ' Payments are the one section whose total is subtracted from cash in hand.
            If Not chkDetailed.Checked Then
                Query = "SELECT date(`Date`) as `Date`,sum(`Amount`) as `Amount` "
                Query += " FROM scanning.Payments Where date(`Date`) between date('" + Format(DtpFromDate.Value, "yyyy-MM-dd") + "') and date('" + Format(DtpToDate.Value, "yyyy-MM-dd") + "') group by date(`Date`)"
            Else
                Query = "SELECT date(`Date`) as `Date`,`ID`,`PartyName`,`Amount`,`Type` "
                Query += " FROM scanning.Payments Where date(`Date`) between date('" + Format(DtpFromDate.Value, "yyyy-MM-dd") + "') and date('" + Format(DtpToDate.Value, "yyyy-MM-dd") + "');"
            End If
            bill_cmd = New MySqlCommand(Query, cn)
            count = DataGridView1.Rows.Count
            read = bill_cmd.ExecuteReader
            ' Unlike the two receipt sections, the payments header is added as soon as the reader
            ' has rows, before any data row.
            If read.HasRows Then
                raw = {""}
                DataGridView1.Rows.Add(raw)
                raw = {"", "PAYMENTS ", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.White
                DataGridView1.Rows(count + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                If Not chkDetailed.Checked Then
                    raw = {"Date", "", "", "", "Paid"}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(count + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(count + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Else
                    raw = {"Date", "Voucher", "Party Name", "Type of Payment", "", "", "Paid", ""}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(count + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(count + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                End If

                While read.Read
                    If Not chkDetailed.Checked Then
                        ' In summary mode the paid amount sits at index 4, the same column as the
                        ' received figures above.
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), "", "", "", read("Amount"), ""}
                        Gpayments += read("Amount")
                    Else
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), read("ID"), read("PartyName"), read("Type"), "", "", read("Amount"), ""}
                        Gpayments += read("Amount")
                    End If

                    DataGridView1.Rows.Add(raw)
                End While
                ' When payments exist, their total row is always added, even if the amounts sum to
                ' zero.
                If Not chkDetailed.Checked Then
                    raw = {"", "", "", "TOTAL : ", Gpayments, "", ""}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                Else
                    raw = {"", "", "", "TOTAL : ", "", "", Gpayments}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                End If
            End If
            ' count points at the blank spacer about to be added. The bank row lands at count + 1
            ' and the cash row at count + 2, which are the rows styled below.
            count = DataGridView1.Rows.Count
            raw = {"", "", "", "", "", "", "", ""}
            DataGridView1.Rows.Add(raw)
            If Not chkDetailed.Checked Then
                ' GBank is shown on its own row so the card money removed from cash in hand is
                ' still visible on the statement.
                raw = {"", "", "", "UPI/BANK RECEIPT: ", GBank, "", "", ""}
                DataGridView1.Rows.Add(raw)

                ' Cash in hand is opening plus all money taken in, minus card money and payments.
                ' For example, open 1000, GCash 5000, GReceipts 800, GOtherReceipts 200, GBank
                ' 1500 and Gpayments 700 give 1000 + 5000 + 800 + 200 - 1500 - 700 = 4800.
                raw = {"", "", "", "CASH IN HAND : ", Format((open + GCash + GReceipts + GOtherReceipts - GBank - Gpayments), "0.00"), "", "", ""}
                DataGridView1.Rows.Add(raw)
            Else
                raw = {"", "", "", "UPI/BANK RECEIPT: ", "", "", GBank, ""}
                DataGridView1.Rows.Add(raw)

                ' In detailed mode the figures move to index 6. This matches where the opening
                ' balance was placed for this layout.
                raw = {"", "", "", "CASH IN HAND : ", "", "", Format((open + GCash + GReceipts + GOtherReceipts - GBank - Gpayments), "0.00"), ""}
                DataGridView1.Rows.Add(raw)
            End If
            ' These two closing rows get a larger bold font than the section totals so the final
            ' figures stand out.
            DataGridView1.Rows(count + 1).DefaultCellStyle.BackColor = Color.AliceBlue
            DataGridView1.Rows(count + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
            DataGridView1.Rows(count + 2).DefaultCellStyle.BackColor = Color.AliceBlue
            DataGridView1.Rows(count + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)



            ' The connection is closed here on success. The Finally block below disposes it on
            ' every path.
            cn.Close()

        Catch myerror As MySqlException
            ' Only MySqlException is caught here. Any other exception passes up to the caller
            ' after the Finally block has run, and leaves the grid partly filled.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

End Class
