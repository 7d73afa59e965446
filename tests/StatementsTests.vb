Imports System.IO
Imports System.Reflection

' Statements and accounts: FrmStatements (its reports, opening balance, exports, print), NoteCount and FrmPayments.
' The statement rows of these tests are dated February and March 2020, away from other tests' rows.
Public Class StatementsTests
    ''' <summary>
    ''' The day most statements are viewed for; the seeded bills, receipts and payments that count
    ''' on it fall on this day, and a few fall earlier in the same month to build its opening.
    ''' </summary>
    Private Shared ReadOnly Day As New Date(2020, 2, 10)

    ''' <summary>
    ''' Every Statement call runs this, so each test starts from the same rows whatever the previous
    ''' test inserted. The rows some tests add (bill 900009, extra receipts, a second CBC rate) fall
    ''' inside the deleted bill numbers or dates and are cleared here.
    ''' </summary>
    Private Shared Sub Seed()
        ' Test lines and receipts keyed by bill number are deleted before the bills themselves.
        Exec("DELETE FROM scanning.Tests WHERE BillNo BETWEEN 900001 AND 900009;")
        Exec("DELETE FROM scanning.billreceipt WHERE BillNo BETWEEN 900001 AND 900009;")
        Exec("DELETE FROM scanning.bill WHERE BillNo BETWEEN 900001 AND 900009;")
        Exec("DELETE FROM scanning.receipts WHERE `Date` BETWEEN '2020-02-01' AND '2020-03-31';")
        Exec("DELETE FROM scanning.payments WHERE `Date` BETWEEN '2020-02-01' AND '2020-03-31';")
        Exec("DELETE FROM scanning.opbalance WHERE `Date` BETWEEN '2020-02-01' AND '2020-03-31';")
        ' REPLACE rather than INSERT lets the two customers be written again on every run without
        ' a duplicate-key failure.
        Exec("REPLACE INTO scanning.Customer (CID, NAME) VALUES (990001,'Asha Rao'),(990002,'Ravi Sen');")
        ' 900001 and 900002 are sold on the 10th, 900003 is cancelled, 900004 (the 5th) is paid off on the 10th.
        Exec("INSERT INTO scanning.bill (BillNo, `Date`, cID, Doctor, Amount, Discount, Status) VALUES " &
             "(900001,'2020-02-10 09:00',990001,'Dr Rao',1000,100,'5'),(900002,'2020-02-10 10:00',990002,'Dr Sen',500,0,'0')," &
             "(900003,'2020-02-10 11:00',990002,'Dr Sen',300,0,'-1'),(900004,'2020-02-05 09:00',990001,'Dr Rao',400,0,'5');")
        ' For 900001, 600 received plus 200 by card makes the 800 collected of its net 900,
        ' leaving a balance of 100. Bill 900004 has two rows: 100 on its own day, leaving 300,
        ' then 250 plus 50 by card on the viewed day, leaving 0.
        Exec("INSERT INTO scanning.billreceipt (BillNo, `Date`, cID, Amount, Discount, Recieved, Balance, Card) VALUES " &
             "(900001,'2020-02-10',990001,1000,100,600,100,200),(900004,'2020-02-05',990001,400,0,100,300,0),(900004,'2020-02-10',990001,300,0,250,0,50);")
        Exec("INSERT INTO scanning.receipts (PartyName, `Date`, Amount, Type) VALUES ('Canteen','2020-02-10',200,'Rent');")
        ' The 30 payment falls before the viewed day, so it lowers that day's opening balance and
        ' appears in no report for the viewed day.
        Exec("INSERT INTO scanning.payments (PartyName, `Date`, Amount, Type, Description) VALUES ('Power Co','2020-02-10',700,'Electricity','Feb'),('Tea','2020-02-05',30,'Sundry','');")
        Exec("INSERT INTO scanning.opbalance (`Date`, Amount) VALUES ('2020-02-01',1000);")
        ' ESR at a rate of 0 lets the tests-billed and tests-processed reports be told apart: one
        ' leaves it out and the other counts it.
        Exec("INSERT INTO scanning.Tests (BillNo, TestName, Rate) VALUES (900001,'CBC',300),(900001,'ESR',0),(900002,'CBC',300);")
    End Sub

    ' The main window the forms read their server, user status and report font from (not shown: its forms then stay
    ' hidden, so buttons are pressed with Click).
    Private Shared Function Main(ByVal status As Integer) As mdiform
        ' The project's default instance is used, so every form that looks up the main window
        ' finds this same object.
        Dim m As mdiform = Global.jalmeTo.My.MyProject.Forms.mdiform
        ' Shown once, as the program shows it: its child windows are made only when it is.
        If Not m.Visible Then m.Show()
        ' Status is the value the statements form checks for the user's rights; the tests pass 1
        ' for full access and 2 for the restricted view.
        m.IPAddress = "127.0.0.1" : m.MySQLPort = "3307" : m.Status = status
        Return m
    End Function

    ' Presses a button as a click does (PerformClick skips controls that are not shown).
    Private Shared Sub Click(ByVal button As Button)
        ' OnClick is protected, so it is reached by reflection and raises the button's Click event
        ' even on a form that is not visible.
        GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(button, {EventArgs.Empty})
    End Sub

    ' Opens the statements as user status shows them, then picks the report and dates and presses View.
    Private Shared Function Statement(ByVal type As String, ByVal fromDate As Date, ByVal toDate As Date, Optional ByVal detailed As Boolean = False, Optional ByVal status As Integer = 1) As FrmStatements
        ' Messages are cleared after seeding so LastMessage reports only what the form said from
        ' here on.
        Seed()
        ClearMessages()
        Return Run(Function()
                       Main(status)
                       Dim f As New FrmStatements()
                       f.Show()
                       f.chkDetailed.Checked = detailed
                       f.DtpToDate.Value = toDate
                       ' The from date is set last, after the to date, so anything the form does
                       ' when the from date changes sees the final to date; the restricted-user
                       ' test relies on that change to narrow the range.
                       f.DtpFromDate.Value = fromDate
                       f.cboType.Text = type
                       Click(f.BtnView)
                       Return f
                   End Function)
    End Function

    Private Shared Function Grid(ByVal f As FrmStatements) As List(Of String())
        ' Convert.ToString turns empty cells into "", which is why blank columns are asserted as
        ' "" throughout. Row indices count the grid's heading rows too.
        Return Run(Function() f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray()).ToList())
    End Function

    ' Puts a form away. Hidden, not closed: Mono repaints a closed child of the hidden main window and fails.
    Private Shared Sub Close(ByVal f As Form)
        Run(Sub() f.Hide())
    End Sub

    ' Answers the next save dialog with path: its file name box gets the path and its Save button is pressed.
    Private Shared Sub SaveAs(ByVal path As String)
        ' The handler is set before the button that opens the dialog is pressed; it clears itself,
        ' so later modal windows such as message boxes are not answered with a path.
        OnModal = Sub(form)
                      Dim owner As Object = form.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
                      ' The file name box and Save button are private fields declared on the base
                      ' type of the dialog's owner object, hence the BaseType step.
                      Dim field = Function(name As String) owner.GetType().BaseType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
                      CType(field("fileNameComboBox"), ComboBox).Text = path
                      CType(field("openSaveButton"), Button).PerformClick()
                      OnModal = Nothing
                  End Sub
    End Sub

    <Fact>
    Public Sub DailyStatementSummaryRunsFromOpeningToCashInHand()
        Dim f = Statement("DAILY STATEMENT", Day, Day)
        Dim rows = Grid(f)
        ' Opening: 1000 for February, plus the 5th's receipt of 100, less its payment of 30.
        Assert.Equal("1070.00", rows(0)(4))
        ' The viewed day's row gives gross 1500 (1000 + 500), discount 100, collected 800 (600 +
        ' 200 card) and balance 600 (100 + 500). The cancelled bill is left out.
        Assert.Equal({"10-Feb-2020", "1500.00", "100.00", "", "800.00", "600.00"}, rows(3).Take(6).ToArray())
        ' Card and UPI on the viewed day: 200 on 900001 plus 50 on 900004.
        Assert.Equal("250.00", rows(rows.Count - 2)(4))
        ' 1070 + 800 sales + 300 old bill + 200 other receipts - 250 card/UPI - 700 payments.
        Assert.Equal("1420.00", rows(rows.Count - 1)(4))
        Close(f)
    End Sub

    <Fact>
    Public Sub DailyStatementDetailedListsBillsAndDoubleClickOpensTheBill()
        Dim f = Statement("DAILY STATEMENT", Day, Day, detailed:=True)
        Dim rows = Grid(f)
        Assert.Equal("1420.00", rows(rows.Count - 1)(6))
        ' The row is looked up by bill number rather than by index because heading and total rows
        ' come before it.
        Dim i = rows.FindIndex(Function(r) r(1) = "900002")
        Assert.Equal({"Ravi Sen", "Dr Sen", "500.00", "0.00", "0.00", "500.00"}, rows(i).Skip(2).ToArray())
        ' Two payments on the bill's own day are both received.
        Exec("INSERT INTO scanning.billreceipt (BillNo, `Date`, cID, Amount, Recieved, Balance, Card) VALUES (900002,'2020-02-10',990002,500,100,400,0),(900002,'2020-02-10',990002,400,150,250,0);")
        Run(Sub() Click(f.BtnView))
        rows = Grid(f)
        i = rows.FindIndex(Function(r) r(1) = "900002")
        Assert.Equal({"250.00", "250.00"}, rows(i).Skip(6).ToArray())
        Dim opened = Run(Function()
                             f.DataGridView1.CurrentCell = f.DataGridView1.Rows(i).Cells(1)
                             ' The double-click is raised on the bill-number cell through the
                             ' grid's protected handler; the form then fills the project's default
                             ' FrmBill instance, whose bill box is read back.
                             f.DataGridView1.GetType().GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(1, i)})
                             Return Global.jalmeTo.My.MyProject.Forms.FrmBill.TxtBill.Text
                         End Function)
        Assert.Equal("900002", opened)
        Close(Global.jalmeTo.My.MyProject.Forms.FrmBill)
        Close(f)
    End Sub

    <Fact>
    Public Sub OpeningIsLastDaysClosing()
        ' The statement of the 5th to the 9th closes with what the 10th opens with.
        Dim f = Statement("DAILY STATEMENT", New Date(2020, 2, 5), New Date(2020, 2, 9))
        Dim rows = Grid(f)
        ' The viewed range starts on the 5th, so its opening is the month's opening of 1000 and
        ' nothing more.
        Assert.Equal("1000.00", rows(0)(4))
        ' 1000 + 100 received - 30 paid = 1070, the same figure the 10th opens with.
        Assert.Equal("1070.00", rows(rows.Count - 1)(4))
        Close(f)
    End Sub

    <Fact>
    Public Sub CancelledBillsReport()
        Dim f = Statement("CANCELLED BILLS", Day, Day, detailed:=True)
        Dim rows = Grid(f)
        ' Only the cancelled bill counts, so the grid has two heading rows, one bill row and a
        ' total row.
        Assert.Equal(4, rows.Count)
        Assert.Equal({"10-Feb-2020", "900003", "Ravi Sen", "Dr Sen", "300.00", "0.00", "0.00", "300.00"}, rows(2))
        Close(f)
    End Sub

    <Fact>
    Public Sub PendingReportListsOnlyReceiptsWithABalance()
        Dim f = Statement("PENDING", Day, Day)
        Dim rows = Grid(f)
        ' Bill 900002 has no receipt row on this day and 900004's receipt here leaves 0, so 900001
        ' is the only receipt with a balance.
        Assert.Equal(4, rows.Count)
        Assert.Equal("900001", rows(2)(1))
        ' Column 6 holds the 800 collected on 900001; column 7 of the total row holds its
        ' remaining balance of 100.
        Assert.Equal("800.00", rows(2)(6))
        Assert.Equal("100.00", rows(3)(7))
        Close(f)
    End Sub

    <Fact>
    Public Sub AgentWiseSummaryTotalsPerDoctor()
        Dim f = Statement("AGENT WISE", Day, Day)
        Dim rows = Grid(f)
        ' Each doctor has one bill: the cancelled 300 bill is not counted for that doctor.
        Assert.Equal({"", "", "Dr Rao", "1", "1000.00", "100.00", "800.00", "100.00"}, rows(2))
        Assert.Equal({"", "", "Dr Sen", "1", "500.00", "0.00", "0.00", "500.00"}, rows(3))
        Assert.Equal({"", "", "TOTAL : ", "2", "1500.00", "100.00", "800.00", "600.00"}, rows(4))
        ' Viewing also fills the party list with the doctors found, in the order given.
        Assert.Equal({"Dr Rao", "Dr Sen"}, Run(Function() f.cboParty.Items.Cast(Of String).ToArray()))
        Close(f)
    End Sub

    <Fact>
    Public Sub AgentWiseDetailedSubtotalsEachDoctorAndFilters()
        Dim f = Statement("AGENT WISE", Day, Day, detailed:=True)
        Dim rows = Grid(f)
        ' Two heading rows, then a bill row and a subtotal row for each doctor, then the grand
        ' total.
        Assert.Equal(7, rows.Count)
        Assert.Equal({"", "", "", "Dr Rao", "1000.00", "100.00", "800.00", "100.00"}, rows(3))
        Assert.Equal({"", "", "", "Dr Sen", "500.00", "0.00", "0.00", "500.00"}, rows(5))
        ' Subtotal rows are shaded Beige.
        Assert.Equal(Color.Beige, Run(Function() f.DataGridView1.Rows(5).DefaultCellStyle.BackColor))
        ' A doctor chosen in the list, in any case, keeps only that doctor's bills.
        rows = Run(Function()
                       f.cboParty.Text = "dr sen"
                       Click(f.BtnView)
                       Return Grid(f)
                   End Function)
        ' With one doctor kept: two headings, one bill, its subtotal and the total.
        Assert.Equal(5, rows.Count)
        Assert.Equal("500.00", rows(4)(4))
        Close(f)
    End Sub

    <Fact>
    Public Sub PaymentsAndReceiptsReports()
        Dim f = Statement("PAYMENTS", Day, Day)
        Dim rows = Grid(f)
        ' Only the payment dated the viewed day is listed; column 1 is not checked.
        Assert.Equal({"10-Feb-2020", "Power Co", "Electricity", "700.00"}, {rows(2)(0), rows(2)(2), rows(2)(3), rows(2)(4)})
        Assert.Equal("700.00", rows(3)(4))
        rows = Run(Function()
                       ' Changing the report type reloads the grid without pressing View.
                       f.cboType.Text = "RECEIPTS"
                       Return Grid(f)
                   End Function)
        Assert.Equal("Canteen", rows(2)(2))
        Assert.Equal("200.00", rows(3)(4))
        Close(f)
    End Sub

    <Fact>
    Public Sub TestsBilledLeaveOutFreeTestsAndProcessedCountThem()
        Dim f = Statement("TESTS BILLED", Day, Day)
        Dim rows = Grid(f)
        ' Two headings and one line for CBC, counted over both bills at 300; ESR at rate 0 is not
        ' billed.
        Assert.Equal(3, rows.Count)
        Assert.Equal({"CBC", "300.00", "2", "600.00"}, rows(2).Skip(2).Take(4).ToArray())
        rows = Run(Function()
                       f.cboType.Text = "TESTS PROCESSED"
                       Return Grid(f)
                   End Function)
        ' The processed report also lists ESR, counted once at 0.00.
        Assert.Equal(4, rows.Count)
        Assert.Equal({"ESR", "0.00", "1", "0.00"}, rows(3).Skip(2).Take(4).ToArray())
        ' A test billed at two rates is counted at each of them.
        Exec("INSERT INTO scanning.Tests (BillNo, TestName, Rate) VALUES (900002,'CBC',250);")
        rows = Run(Function()
                       f.cboType.Text = "TESTS BILLED"
                       Return Grid(f)
                   End Function)
        ' The test lines are grouped by name and rate, so CBC forms two lines. They are sorted
        ' before comparing because the report's line order is not part of the check.
        Assert.Equal({"CBC|300.00|2|600.00", "CBC|250.00|1|250.00"}, rows.Skip(2).Select(Function(r) String.Join("|", r.Skip(2).Take(4))).OrderByDescending(Function(r) r).ToArray())
        Close(f)
    End Sub

    <Fact>
    Public Sub UsersWhoAreNotAdministratorsSeeOneDayOfTheLastFive()
        ' Status 2 is the restricted user, who asks for a range ending today but starting three
        ' days back.
        Dim f = Statement("DAILY STATEMENT", Now.Date.AddDays(-3), Now.Date, status:=2)
        ' The range closes to the one day chosen.
        Assert.Equal(Now.Date.AddDays(-3), Run(Function() f.DtpToDate.Value.Date))
        ClearMessages()
        Dim dates = Run(Function()
                            ' Six days back is beyond the five allowed, so the form warns and puts
                            ' both dates back to today.
                            f.DtpFromDate.Value = Now.Date.AddDays(-6)
                            Return {f.DtpFromDate.Value.Date, f.DtpToDate.Value.Date}
                        End Function)
        Assert.Equal("You cannot See Data Older Than 5 Days", LastMessage())
        Assert.Equal({Now.Date, Now.Date}, dates)
        Close(f)
        ' The shared main window is put back to full access so later tests are not restricted.
        Run(Sub() Main(1))
    End Sub

    <Fact>
    Public Sub OpeningBalanceIsEnteredSavedAndEdited()
        Dim march As New Date(2020, 3, 2)
        Dim f = Statement("DAILY STATEMENT", march, march)
        ' Seed clears every opening row from the start of this month, so the month has no opening
        ' yet.
        Assert.Equal("0.00", Run(Function() f.TxtOpBalance.Text))
        ' The second amount exercises editing an existing opening rather than adding a new one.
        For Each amount In {"1500", "1600.5"}
            Run(Sub()
                    Click(f.btnOpBalance)
                    f.TxtOpBalance.Text = amount
                    ' The first click makes the box editable and the second saves it; the box is
                    ' read-only again afterwards.
                    Click(f.btnOpBalance)
                End Sub)
            Assert.Equal("Opening Balance is Successfully Updated", LastMessage())
            ' The opening is stored against the first of the month. Summing the rows shows the
            ' edit replaced 1500 instead of adding a second row.
            Assert.Equal(CDec(amount), CDec(Scalar("SELECT sum(Amount) FROM scanning.opbalance WHERE `Date`='2020-03-01';")))
        Next
        Assert.True(Run(Function() f.TxtOpBalance.ReadOnly))
        ' Shown again as the opening of the month's statements.
        Assert.Equal("1600.50", Run(Function()
                                        Click(f.BtnView)
                                        Return Grid(f)(0)(4)
                                    End Function))
        Close(f)
    End Sub

    <Fact>
    Public Sub StatementExportsToPdfAndExcel()
        Dim f = Statement("AGENT WISE", Day, Day)
        ' The PDF is named from the report type and both dates and saved to the desktop with no
        ' dialog.
        Dim pdf = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "AGENT WISE-10-Feb-2020-To-10-Feb-2020.pdf")
        Dim xlsx = Path.Combine(Path.GetTempPath(), "agent-wise.xlsx")
        File.Delete(pdf) : File.Delete(xlsx)
        ' The desktop folder may not exist on a test machine, so it is created before the export
        ' writes there.
        Directory.CreateDirectory(Path.GetDirectoryName(pdf))
        Run(Sub() Click(f.BtnExport))
        Assert.StartsWith("File Saved to - ", LastMessage())
        Assert.Equal("%PDF", File.ReadAllText(pdf).Substring(0, 4))
        ' Excel export goes through a save dialog, so its answer is arranged before the button is
        ' pressed; Pump then lets the dialog and export run.
        SaveAs(xlsx)
        Run(Sub() Click(f.btnXL))
        Pump()
        Assert.Equal("Data Exported Successfully", LastMessage())
        Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            Dim ws = p.Workbook.Worksheets(1)
            Assert.Equal("Dr Rao", ws.Cells(3, 3).Value)
            ' Sheet cells are the grid's cells moved to 1-based indices: grid row 4, column 4 (the
            ' 1500 total) is sheet cell 5,5. The value is compared as a number, not text.
            Assert.Equal(1500.0, ws.Cells(5, 5).Value)
        End Using
        ' An amount with paise is a number in the sheet too.
        Exec("INSERT INTO scanning.bill (BillNo, `Date`, cID, Doctor, Amount, Discount, Status) VALUES (900009,'2020-03-02 09:00',990001,'Dr Rao',250.50,0,'0');")
        File.Delete(xlsx)
        SaveAs(xlsx)
        Run(Sub()
                f.DtpToDate.Value = New Date(2020, 3, 2)
                f.DtpFromDate.Value = New Date(2020, 3, 2)
                Click(f.BtnView)
                Click(f.btnXL)
            End Sub)
        Pump()
        Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            ' The only bill on this day is 250.50, in grid row 2, column 4, which is sheet cell
            ' 3,5.
            Assert.Equal(250.5, p.Workbook.Worksheets(1).Cells(3, 5).Value)
        End Using
        Close(f)
    End Sub

    <Fact>
    Public Sub StatementPrintsToThePdfPrinter()
        Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before = If(Directory.Exists(folder), Directory.GetFiles(folder).Length, 0)
        Dim f = Statement("DAILY STATEMENT", Day, Day)
        Run(Sub() Click(f.BtnPrint))
        Dim stopAt = Now.AddSeconds(20)
        ' Printing finishes asynchronously, so the folder is polled every 250 ms for up to 20
        ' seconds until a new file appears.
        Do Until (Directory.Exists(folder) AndAlso Directory.GetFiles(folder).Length > before) OrElse Now > stopAt
            Threading.Thread.Sleep(250)
        Loop
        Assert.True(Directory.GetFiles(folder).Length > before)
        Close(f)
    End Sub

    <Fact>
    Public Sub NoteCountAddsUpTheCashInHand()
        Dim f = Statement("DAILY STATEMENT", Day, Day)
        Dim total = Run(Function()
                            Click(f.btnCount)
                            Dim n = Global.jalmeTo.My.MyProject.Forms.NoteCount
                            n.TxtFiveHundrd.Text = "2"
                            n.TxtHundred.Text = "4"
                            n.TxtTwenty.Text = "1"
                            Dim t = n.TxtTotal.Text
                            n.Hide()
                            Return t
                        End Function)
        ' 2 × 500 + 4 × 100 + 1 × 20 = 1420, the viewed day's cash in hand, shown with a group
        ' separator and two decimals.
        Assert.Equal("1,420.00", total)
        Close(f)
        ' Under regional settings with a decimal comma the total is the same.
        total = Run(Function()
                        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                        ' A separate NoteCount instance is used so the culture change affects only
                        ' this count and not the shared form.
                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                        Try
                            Using n As New NoteCount()
                                n.TxtFiveHundrd.Text = "2"
                                n.TxtHundred.Text = "4"
                                n.TxtTwenty.Text = "1"
                                Return n.TxtTotal.Text
                            End Using
                        Finally
                            ' The culture is restored in Finally so later tests format numbers as
                            ' before, even if an assertion or the form fails.
                            Threading.Thread.CurrentThread.CurrentCulture = culture
                        End Try
                    End Function)
        Assert.Equal("1.420,00", total)
    End Sub

    ' FrmPayments: a supplier with an opening of 1000 (Cr) and a purchase of 2000 today. The "/" is the one
    ' of "M/S", which a file or sheet name can't hold.
    Private Shared Function Payments() As FrmPayments
        ' The supplier's rows are removed first, so the payment counts and balances below come
        ' only from the current test.
        Exec("DELETE FROM scanning.Suppliers WHERE Name='M/S Acme Labs';")
        Exec("DELETE FROM scanning.mpurchase WHERE PartyName='M/S Acme Labs';")
        Exec("DELETE FROM scanning.payments WHERE PartyName='M/S Acme Labs';")
        Exec("INSERT INTO scanning.Suppliers (Name, OPBalance, CrDr) VALUES ('M/S Acme Labs',1000,'Cr');")
        ' The purchase is dated today so it falls within the ledger's current-year range whenever
        ' the test runs.
        Exec("INSERT INTO scanning.mpurchase (Invoice, `Date`, PartyName, Total) VALUES ('INV-7',@p0,'M/S Acme Labs',2000);", Now.Date)
        ClearMessages()
        Return Run(Function()
                       Main(1)
                       Dim f As New FrmPayments()
                       f.Show()
                       Return f
                   End Function)
    End Function

    ''' <summary>
    ''' Fills the party, type and amount and saves, returning the message the form showed, which is
    ''' what each caller asserts on.
    ''' </summary>
    Private Shared Function SavePayment(ByVal f As FrmPayments, ByVal amount As String) As String
        Run(Sub()
                f.cboParty.Text = "M/S Acme Labs"
                f.cboType.Text = "Reagents"
                f.TxtAmount.Text = amount
                Click(f.BtnSave)
            End Sub)
        Return LastMessage()
    End Function

    <Fact>
    Public Sub PaymentIsSavedThenUpdated()
        Dim f = Payments()
        ' A non-numeric amount is refused and nothing is saved.
        Assert.Equal("Please Enter Correct Data", SavePayment(f, "abc"))
        Assert.Equal("Data Saved", SavePayment(f, "300"))
        Dim id = Run(Function() f.TxtId.Text)
        Assert.Equal("&UPDATE", Run(Function() f.BtnSave.Text))
        SavePayment(f, "350")
        Assert.Equal(350D, CDec(Scalar("SELECT Amount FROM scanning.payments WHERE ID=@p0;", id)))
        ' The update rewrote the saved row: there is still only one payment, and it holds 350.
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM scanning.payments WHERE PartyName='M/S Acme Labs';")))
        Close(f)
    End Sub

    <Fact>
    Public Sub PartyLedgerEndsWithItsBalance()
        Dim f = Payments()
        SavePayment(f, "300")
        Dim rows = Run(Function() f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray()).ToList())
        ' The ledger is loaded as soon as the payment is saved, with the supplier's opening as its
        ' first row.
        Assert.Equal("Opening Balance", rows(0)(1))
        ' Purchases 2000 against the opening 1000 and the payment 300.
        Assert.Equal({"", "", "Balance", "", FormatNumber(700)}, rows(rows.Count - 1))
        Close(f)
    End Sub

    <Fact>
    Public Sub LedgerOpensOnItsRangesStart_AndShortCancelledRowsSitUnderTheirHeadings()
        Dim f = Payments()
        Dim rows = Run(Function()
                           f.cboParty.Text = "M/S Acme Labs"
                           Return f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(0).Value)).ToList()
                       End Function)
        ' The range starts on the 31 March before this April-to-March year; the opening row carries that date.
        Assert.Equal(Format(New Date(If(Today.Month < 4, Today.Year - 1, Today.Year), 3, 31), "yyyy-MMM-dd"), rows(0))
        Close(f)
        Dim s = Statement("CANCELLED BILLS", Day, Day)
        ' The summary report leaves the bill number, name and doctor columns blank, so only the
        ' date and amounts show on the cancelled row.
        Assert.Equal({"10-Feb-2020", "", "", "", "300.00", "0.00", "0.00", "300.00"}, Grid(s)(2))
        Close(s)
    End Sub

    <Fact>
    Public Sub VoucherIsFoundAndOpened()
        Dim f = Payments()
        SavePayment(f, "300")
        Dim id = Run(Function() f.TxtId.Text)
        Dim shown = Run(Function()
                            ' Clearing first ensures the fields shown afterwards come from the
                            ' search, not from the save.
                            Click(f.btnClear)
                            Click(f.btnSearch)
                            Dim row = f.DataGridView2.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = id)
                            f.DataGridView2.CurrentCell = row.Cells(0)
                            ' A left click on the first cell of the voucher's row is raised
                            ' through the grid's protected handler.
                            f.DataGridView2.GetType().GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView2, {New DataGridViewCellMouseEventArgs(0, row.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
                            Return {f.TxtId.Text, f.cboParty.Text, f.TxtAmount.Text, f.BtnSave.Text, CStr(f.DataGridView2.Visible)}
                        End Function)
        ' The voucher loads with its amount formatted to two decimals, switches Save to update
        ' mode and hides the search grid.
        Assert.Equal({id, "M/S Acme Labs", "300.00", "&UPDATE", "False"}, shown)
        Close(f)
    End Sub

    <Fact>
    Public Sub PaymentLedgerExportsToPdfAndExcel()
        Dim f = Payments()
        SavePayment(f, "300.50")
        ' The "/" in the party name becomes "-" in the PDF file name, which ends with today's
        ' date.
        Dim pdf = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "M-S Acme Labs-" & Format(Now.Date, "dd-MMMyyyy") & ".pdf")
        Dim xlsx = Path.Combine(Path.GetTempPath(), "acme-ledger.xlsx")
        File.Delete(pdf) : File.Delete(xlsx)
        Directory.CreateDirectory(Path.GetDirectoryName(pdf))
        Run(Sub() Click(f.BtnExport))
        Assert.Equal("%PDF", File.ReadAllText(pdf).Substring(0, 4))
        SaveAs(xlsx)
        Run(Sub() Click(f.btnXL))
        Pump()
        Assert.Equal("Data Exported Successfully", LastMessage())
        Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            Dim ws = p.Workbook.Worksheets(1)
            ' In the sheet name the "/" becomes a space.
            Assert.Equal("M S Acme Labs", ws.Name)
            Assert.Equal("Balance", ws.Cells(ws.Dimension.End.Row, 3).Value)
            ' The last sheet row is the balance: 2000 - 1000 - 300.50 = 699.5.
            Assert.Equal(699.5, ws.Cells(ws.Dimension.End.Row, 5).Value)
        End Using
        ' With no party entered the sheet takes the statement's title.
        Run(Sub() f.cboParty.Text = "")
        File.Delete(xlsx)
        SaveAs(xlsx)
        Run(Sub() Click(f.btnXL))
        Pump()
        Assert.Equal("Data Exported Successfully", LastMessage())
        Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            ' The sheet is named from the statement's title when no party is entered.
            Assert.Equal("STATEMENT", p.Workbook.Worksheets(1).Name)
        End Using
        Close(f)
    End Sub
End Class
