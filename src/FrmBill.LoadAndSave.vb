Imports MySql.Data.MySqlClient
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    Private Sub FrmBill_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The bill form opens inside the main window, and the doctor box offers the names in
        ' mdiform.AutoDr as they are typed.
        MdiParent = mdiform
        cbodr.AutoCompleteCustomSource = mdiform.AutoDr
        ' Rates are edited in the bill grid; Save refuses them where it refuses other test changes.
        RATE.ReadOnly = False
        ' The designer's discount text has already marked the discount as changed.
        DiscountChanged = False
    End Sub

    Private Sub FrmBill_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any unsaved test, discount or payment change prompts once. Yes runs the whole Save path,
        ' including its own refusals for an empty bill number or a bill that may no longer be
        ' edited. Closing goes on whatever the answer, since e.Cancel is never set.
        If TestChanged Or DiscountChanged Or PaymentChanged Then
            If MsgBox("Save the changes to Bill " & ActBillNumber & "?", MsgBoxStyle.YesNo, "Bill Not Saved") = MsgBoxResult.Yes Then
                BtnSave_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads a bill: date, doctor, discount and status from Bill, the patient through LblCustId, the
    ''' billed tests and groups into DGW1 (the members written after a group row are not shown), the
    ''' receipts into DgPAY, then totals and balance. An unknown number empties the form.
    ''' </summary>
    Private Sub LoadBill(ByVal BillNo As String)
        Dim CustId As String = ""
        ' ActBillNumber is cleared first, so a number with no Bill row, or a failed query, leaves
        ' it empty and the form is blanked below.
        ActBillNumber = ""
        DGW1.Rows.Clear()
        DgPAY.Rows.Clear()
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Bill` WHERE `BillNo` = @BillNo;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            ' read is shared by all three queries. Each reader is closed before the next command
            ' runs on the same connection, because the connector allows only one open reader per
            ' connection.
            read = cmd.ExecuteReader
            If read.Read Then
                ActBillNumber = CStr(read("BillNo"))
                CustId = CStr(read("cID"))
                LblDate.Text = Format(read("Date"), "yyyy/MM/dd HH:mm:ss")
                cbodr.Text = Trim(read("Doctor"))
                TxtDiscount.Text = FormatNumber(read("Discount"), 2)
                mdiform.BillStatus = Trim(read("Status"))
            End If
            read.Close()

            Query = "SELECT `TestID`, `TestName`, `Rate` FROM `" & mdiform.ClientID & "`.`Tests` WHERE `BillNo` = @BillNo ORDER BY `ID`;"
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", ActBillNumber)
            read = cmd.ExecuteReader
            ' Members holds the expanded member codes of the last group row that are still
            ' expected. A row whose TestID is found there is taken as a member of that group and
            ' is not shown. Each match is removed, so a repeated code is hidden only as often as
            ' the group lists it.
            Dim Members As New List(Of String())
            Do While read.Read
                Dim TestID As String = Trim(read("TestID"))
                Dim m As Integer = Members.FindIndex(Function(t) t(0) = TestID)
                If m >= 0 Then
                    Members.RemoveAt(m)
                Else
                    ' A shown row takes, in order, the code, a running serial number, the name and
                    ' the rate formatted to two decimals.
                    DGW1.Rows.Add(TestID, DGW1.Rows.Count + 1, Trim(read("TestName")), FormatNumber(read("Rate"), 2))
                    Members.Clear()
                    ' ExpandTest puts the row's own code first and its members after it, and
                    ' RemoveAt(0) drops that own code. For a plain test nothing is left, so the
                    ' following rows are shown. For a group, its members are hidden as they
                    ' arrive.
                    ExpandTest(TestID, "0", Members, 1)
                    Members.RemoveAt(0)
                End If
            Loop
            read.Close()

            Query = "SELECT `Date`, `Recieved`, `Card` FROM `" & mdiform.ClientID & "`.`BillReceipt` WHERE `BillNo` = @BillNo ORDER BY `Date`;"
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", ActBillNumber)
            read = cmd.ExecuteReader
            Do While read.Read
                ' Receipts come oldest first. Each row gets the date as dd-MM-yyyy, then the
                ' Recieved and Card amounts to two decimals.
                DgPAY.Rows.Add(Format(read("Date"), "dd-MM-yyyy"), FormatNumber(read("Recieved"), 2), FormatNumber(read("Card"), 2))
            Loop
            read.Close()
            cn.Close()
        Catch ex As MySqlException
            ' Only MySqlException is caught. The code below still resets and recomputes the form
            ' with whatever was read before the failure.
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try

        ' With no bill found, the header and patient fields are blanked. The grids were already
        ' cleared at the start.
        If ActBillNumber = "" Then
            LblDate.Text = ""
            cbodr.Text = ""
            TxtDiscount.Text = "0.00"
            LblCid.Text = ""
            LblName.Text = ""
            LblAge.Text = ""
            LblPhone.Text = ""
            lblLoc.Text = ""
            lblMail.Text = ""
        End If
        ' The same patient again is read again too, so details saved since then are shown.
        If LblCustId.Text = CustId Then loadNewCustomerData(CustId)
        LblCustId.Text = CustId
        updateTotal()
        ' Setting TxtDiscount.Text above ran TxtDiscount_TextChanged, which sets DiscountChanged.
        ' All flags are therefore cleared last, or a freshly loaded bill would ask to be saved on
        ' close.
        newBill = False
        TestChanged = False
        DiscountChanged = False
        PaymentChanged = False
        ' The report and test request buttons appear only for a loaded bill.
        BtnReport.Visible = (ActBillNumber <> "")
        btnTR.Visible = (ActBillNumber <> "")
        ' With no rows, the test entry box goes to a fixed spot at 72,276. Otherwise ReposTestText
        ' gets the last row's index.
        If DGW1.Rows.Count = 0 Then
            TxtTests.Left = 72
            TxtTests.Top = 276
        Else
            ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
        End If
    End Sub

    ''' <summary>
    ''' Adds a bill row's code and rate to List and, for a group, its members with rate 0, opening
    ''' groups as deep as btnTR_Click lists them. Codes are as Tests.TestID holds them: "G" and the
    ''' group ID, or the TestDetails ID.
    ''' </summary>
    Private Sub ExpandTest(ByVal Code As String, ByVal Rate As String, ByVal List As List(Of String()), ByVal Level As Integer)
        ' The code is added before its members, so each group entry comes before what it contains.
        ' Only the bill row keeps its rate; every member gets "0".
        List.Add({Code, Rate})
        ' Level 1 is the bill row, and groups are opened only at levels 1 to 3. If G1 holds G2,
        ' which holds G3, which holds G4, then G1, G2 and G3 are opened and G4 is listed by its
        ' code alone. Mid(Code, 2) drops the "G" to give the group ID.
        If Mid(Code, 1, 1) = "G" And Level <= 3 Then
            For Each Member As String In TestGroup.GetTestsFromGroup(Mid(Code, 2)).Split(",")
                ' Empty entries, such as one left by a trailing comma, are skipped. A member
                ' starting with "G" stays a group code. Any other member loses its first
                ' character.
                If Member <> "" Then ExpandTest(If(Mid(Member, 1, 1) = "G", Member, Mid(Member, 2)), "0", List, Level + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Brings Tests in line with DGW1: rows already there keep their results (and take a changed
    ''' rate), new tests and groups are written with their members, removed ones are deleted. The
    ''' normal range is the child's or the female's where the test has one, else the general one.
    ''' </summary>
    Private Sub SaveTests(ByVal BillNo As String)
        Dim NewTests As New List(Of String())
        Dim OldTests As New List(Of String())
        For Each r As DataGridViewRow In DGW1.Rows
            ' Cell 0 holds the code and cell 3 the rate. Rows are expanded in grid order, so
            ' NewTests is the full ordered list of entries the bill should hold.
            ExpandTest(r.Cells(0).Value, r.Cells(3).Value, NewTests, 1)
        Next
        Query = "SELECT `ID`, `TestID`, `Rate` FROM `" & mdiform.ClientID & "`.`Tests` WHERE `BillNo` = @BillNo ORDER BY `ID`;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            read = cmd.ExecuteReader
            Do While read.Read
                ' OldTests keeps the row ID, code and rate of every row now stored for the bill.
                OldTests.Add({CStr(read("ID")), Trim(read("TestID")), CStr(read("Rate"))})
            Loop
            read.Close()
            ' TOrder numbers the expanded entries 1, 2, 3 and so on in grid order. It is written
            ' as Order only on inserted rows.
            TOrder = 0
            For Each t As String() In NewTests
                TOrder = TOrder + 1
                ' The first stored row with the same code is matched and then removed from
                ' OldTests, so two equal codes in NewTests need two stored rows. A second code
                ' without a partner is inserted. A matched row keeps its ID, results and Order,
                ' and only takes the new rate.
                Dim o As Integer = OldTests.FindIndex(Function(x) x(1) = t(0))
                If o >= 0 Then
                    cmd = New MySqlCommand("UPDATE `" & mdiform.ClientID & "`.`Tests` SET `Rate` = @Rate WHERE `ID` = @ID;", cn)
                    cmd.Parameters.AddWithValue("@ID", OldTests(o)(0))
                    OldTests.RemoveAt(o)
                ElseIf Mid(t(0), 1, 1) = "G" Then
                    ' A new group row copies its name, section and GroupCode from testgroup and
                    ' gets no unit, range or method. If the SELECT finds no source row, the INSERT
                    ' adds nothing.
                    cmd = New MySqlCommand("INSERT INTO `" & mdiform.ClientID & "`.`Tests` (`BillNo`,`TestID`,`TestName`,`Rate`,`Section`,`TestCode`,`Order`) SELECT @BillNo, @TestID, `GroupName`, @Rate, `Section`, `GroupCode`, @Order FROM `" & mdiform.ClientID & "`.`testgroup` WHERE `ID` = @ID;", cn)
                    cmd.Parameters.AddWithValue("@ID", Mid(t(0), 2))
                Else
                    ' For the range, a child who is female and whose test has an empty NormalC
                    ' gets NormalF. If both are empty, she gets NormalRanges.
                    cmd = New MySqlCommand("INSERT INTO `" & mdiform.ClientID & "`.`Tests` (`BillNo`,`TestID`,`TestName`,`Rate`,`Section`,`Unit`,`Range`,`Method`,`TestCode`,`Order`) SELECT @BillNo, @TestID, `Name`, @Rate, `Section`, `Units`, IF(@Child AND `NormalC` <> '', `NormalC`, IF(@Female AND `NormalF` <> '', `NormalF`, `NormalRanges`)), `Methord`, `TestCode`, @Order FROM `" & mdiform.ClientID & "`.`TestDetails` WHERE `TestID` = @ID;", cn)
                    cmd.Parameters.AddWithValue("@ID", t(0))
                End If
                ' Every parameter is added to every command, even where the SQL uses only some of
                ' them.
                cmd.Parameters.AddWithValue("@BillNo", BillNo)
                cmd.Parameters.AddWithValue("@TestID", t(0))
                ' Convert.ToDecimal reads the rate in the current culture, the same way
                ' FormatNumber wrote it, so "1,250.00" gives 1250. Str then writes the value with
                ' a period as the decimal sign.
                cmd.Parameters.AddWithValue("@Rate", Str(Convert.ToDecimal(t(1))))
                cmd.Parameters.AddWithValue("@Order", TOrder)
                cmd.Parameters.AddWithValue("@Child", IsChild)
                cmd.Parameters.AddWithValue("@Female", IsFemail)
                cmd.ExecuteNonQuery()
            Next
            ' Stored rows left unmatched are no longer on the bill, and they are deleted together
            ' with any results they held.
            For Each x As String() In OldTests
                cmd = New MySqlCommand("DELETE FROM `" & mdiform.ClientID & "`.`Tests` WHERE `ID` = @ID;", cn)
                cmd.Parameters.AddWithValue("@ID", x(0))
                cmd.ExecuteNonQuery()
            Next
            ' TestChanged is cleared only after every command succeeded. After a MySqlException it
            ' stays set, so closing the form asks again.
            TestChanged = False
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Tests and rates change only on a bill that is not approved (3, 6, 8 and 9, as for adding
    ''' tests) and younger than OldBillEditHours.
    ''' </summary>
    Private Function EditAllowed() As Boolean
        ' Approved statuses are refused before the bill's age is checked.
        If mdiform.BillStatus = "3" Or mdiform.BillStatus = "6" Or mdiform.BillStatus = "8" Or mdiform.BillStatus = "9" Then
            MsgBox("Cannot Modify an Approved Bill")
        ElseIf DateDiff(DateInterval.Hour, DateTime.Parse(LblDate.Text), DateTime.Parse(Now)) >= Val(mdiform.OldBillEditHours) Then
            MsgBox("Cannot Modify Old Bills")
        Else
            Return True
        End If
        Return False
    End Function

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' Nothing is saved unless a bill is loaded.
        If ActBillNumber = "" Then Exit Sub
        ' Only test and rate changes go through EditAllowed. The doctor, discount and payments are
        ' written for old or approved bills too.
        If TestChanged AndAlso Not EditAllowed() Then Exit Sub
        ' Amount stores the total before discount, taken from TxtTotal.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Bill` SET `Doctor` = @Doctor, `Amount` = @Amount, `Discount` = @Discount WHERE `BillNo` = @BillNo;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Doctor", cbodr.Text)
            cmd.Parameters.AddWithValue("@Amount", Str(Convert.ToDecimal(TxtTotal.Text)))
            cmd.Parameters.AddWithValue("@Discount", Str(Convert.ToDecimal(TxtDiscount.Text)))
            cmd.Parameters.AddWithValue("@BillNo", ActBillNumber)
            cmd.ExecuteNonQuery()
            ' DiscountChanged is cleared only if the update ran without error.
            DiscountChanged = False
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        ' The steps below run even when the Bill update failed. Tests are written after the Bill
        ' row, payments after the tests, and the main window's tree is refreshed last.
        If TestChanged Then SaveTests(ActBillNumber)
        SaveBillPayments(ActBillNumber)
        mdiform.PopulateTree()
    End Sub

    ''' <summary>
    ''' Cancels the bill (status "-1"; the day list leaves it out). Old bills are refused, and
    ''' approved ones when NeverEditApproved is "yes".
    ''' </summary>
    Private Sub btnTRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTRemove.Click
        If ActBillNumber = "" Then Exit Sub
        ' Approved bills are refused only when NeverEdit is exactly "yes", in that case. The age
        ' limit always applies, and the user confirms last.
        If mdiform.NeverEdit = "yes" And (mdiform.BillStatus = "3" Or mdiform.BillStatus = "6" Or mdiform.BillStatus = "8" Or mdiform.BillStatus = "9") Then
            MsgBox("Cannot Cancel an Approved Bill")
        ElseIf DateDiff(DateInterval.Hour, DateTime.Parse(LblDate.Text), DateTime.Parse(Now)) >= Val(mdiform.OldBillEditHours) Then
            MsgBox("Cannot Modify Old Bills")
        ElseIf MsgBox("Cancel Bill " & ActBillNumber & "?", MsgBoxStyle.YesNo, "Cancel Bill") = MsgBoxResult.Yes Then
            UpdateBillStatus(ActBillNumber, "-1")
            mdiform.PopulateTree()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If PrnLaser.Checked Then
            ' StartTest is reset so that PrintDocument1_PrintPage starts at the first grid row;
            ' each page it prints moves it forward from there.
            StartTest = 0
            PrintDocument1.PrinterSettings.PrinterName = mdiform.BillPrinter
            ' The first paper size named "A5" is chosen. If the printer lists none, its default
            ' paper stays in use.
            For i As Integer = 0 To PrintDocument1.PrinterSettings.PaperSizes.Count - 1
                If PrintDocument1.PrinterSettings.PaperSizes(i).PaperName = "A5" Then
                    PrintDocument1.DefaultPageSettings.PaperSize = PrintDocument1.PrinterSettings.PaperSizes(i)
                    Exit For
                End If
            Next
            ' The bill page is drawn 770 wide and 550 high: A5 turned on its side.
            PrintDocument1.DefaultPageSettings.Landscape = True
            PrintDocument1.Print()
        Else
            ' When PrnLaser is unchecked, the bill goes to PrintSmall instead.
            PrintSmall()
        End If
    End Sub

    ''' <summary>
    ''' Opens the patient in customer1 as its search list does, ready for Edit Customer.
    ''' </summary>
    Private Sub btnEditCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCustomer.Click
        ' This uses cn1 and read1, not the connection and reader that LoadBill and Save use.
        Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`Customer` WHERE `CID` = @CID"
        Try
            cn1.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@CID", LblCid.Text)
            read1 = cmd.ExecuteReader
            ' An unknown CID leaves customer1 unopened and unchanged.
            If read1.Read Then
                customer1.Show()
                customer1.BringToFront()
                customer1.CusID.Text = CStr(read1("CID"))
                customer1.CusTitle.Text = Trim(read1("Title"))
                customer1.CusName.Text = Trim(read1("NAME"))
                customer1.CusAge.Text = Trim(read1("AGE"))
                customer1.CusMonth.Text = Trim(read1("Month"))
                ' Sex holds the text "True" for male. Any other value checks female.
                customer1.male.Checked = (Trim(read1("Sex")) = "True")
                customer1.female.Checked = Not customer1.male.Checked
                customer1.CusMob.Text = Trim(read1("Phone"))
                customer1.txtIP.Text = Trim(read1("Whatsapp"))
                customer1.CusEmail.Text = Trim(read1("Email"))
                customer1.cusAdd.Text = Trim(read1("Location"))
                customer1.Passwd.Text = Trim(read1("Password"))
                customer1.BtnSave.Text = "&Edit Customer"
            End If
            cn1.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    Private Sub TxtBill_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBill.TextChanged
        ' Bill numbers start at 100001, so six digits make a whole number.
        If Len(TxtBill.Text) > 5 Then LoadBill(TxtBill.Text)
    End Sub

    Private Sub TxtBill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBill.KeyDown
        ' Enter loads whatever has been typed, even fewer than six digits, and then moves on to
        ' test entry.
        If e.KeyCode = Keys.Enter Then
            LoadBill(TxtBill.Text)
            TxtTests.Focus()
        End If
    End Sub

    Private Sub TxtBill_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBill.KeyPress
        ' Only digits and control keys such as Backspace get through.
        If (Char.IsDigit(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) Then
            e.Handled = True
        End If
    End Sub

    Private Sub BtnPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPre.Click
        ' Setting TxtBill.Text fires TxtBill_TextChanged, which loads the bill. From 100005, this
        ' button goes to 100004.
        If Len(TxtBill.Text) > 5 Then TxtBill.Text = CStr(Val(TxtBill.Text) - 1)
    End Sub

    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        If Len(TxtBill.Text) > 5 Then TxtBill.Text = CStr(Val(TxtBill.Text) + 1)
    End Sub

    Private Sub DGW1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyDown
        If DGW1.CurrentRow Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down on the last row leaves the grid for the test entry box. On other rows
            ' the grid moves as usual.
            If DGW1.CurrentRow.Index = DGW1.Rows.Count - 1 Then
                TxtTests.Focus()
                CameFromUP = True
            End If
        ElseIf e.KeyCode = Keys.Delete And DGW1.Rows.Count > 0 Then
            ' Deleting needs the same edit rights as saving test changes. The row leaves only the
            ' grid; Tests changes when Save calls SaveTests, which deletes stored rows that no
            ' longer match.
            If EditAllowed() Then
                DGW1.Rows.Remove(DGW1.CurrentRow)
                ' Cell 1 is the serial number. Removing row 2 of 4 renumbers the remaining rows 1,
                ' 2, 3.
                For i As Integer = 0 To DGW1.Rows.Count - 1
                    DGW1.Rows.Item(i).Cells(1).Value = (i + 1)
                Next
                If DGW1.Rows.Count = 0 Then
                    TxtTests.Left = 72
                    TxtTests.Top = 276
                Else
                    ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
                End If
                updateTotal()
                TestChanged = True
            End If
        End If
    End Sub

    Private Sub DGW1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEndEdit
        ' Column 3 is the rate. Any finished edit there, even one that keeps the same value, sets
        ' TestChanged, so Save then goes through EditAllowed.
        If DGW1.CurrentCell.ColumnIndex = 3 And DGW1.CurrentCell.RowIndex < DGW1.RowCount Then
            ' An emptied rate becomes "0.00".
            If DGW1.CurrentCell.Value <> "" Then
                DGW1.CurrentCell.Value = FormatNumber(CDbl(DGW1.CurrentCell.Value), 2)
            Else
                DGW1.CurrentCell.Value = "0.00"
            End If
            TestChanged = True
        End If
        ' Totals are recomputed after an edit in any column.
        updateTotal()
    End Sub

    Private Sub DGW1_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellLeave
        ' Non-numeric text is left as it stands here.
        If DGW1.CurrentCell.ColumnIndex = 3 And DGW1.CurrentCell.RowIndex < DGW1.RowCount And IsNumeric(DGW1.CurrentCell.Value) Then
            DGW1.CurrentCell.Value = FormatNumber(CDbl(DGW1.CurrentCell.Value), 2)
        End If
        updateTotal()
    End Sub

    Private Sub DgwTests_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgwTests.LostFocus
        ' The test pick list hides whenever it loses focus.
        DgwTests.Visible = False
    End Sub

    Private Sub TxtDiscount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiscount.Enter
        ' Selecting everything lets a newly typed discount replace the old one.
        TxtDiscount.SelectAll()
    End Sub

    Private Sub TxtDiscount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDiscount.KeyDown
        ' Enter goes on to payments, and Up goes back to test entry.
        If e.KeyCode = Keys.Enter Then
            DgPAY.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            TxtTests.Focus()
        End If
    End Sub

    Private Sub TxtDiscount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiscount.KeyPress
        ' "P" turns the typed number into that percent of the total, rounded down to tens.
        If e.KeyChar = "P" Or e.KeyChar = "p" Then
            ' Val stops at the first comma, so commas are stripped from the total first. With a
            ' total of "1,250.00" and 15 typed, 1250 × 15 / 100 = 187.5, divided by 10 gives
            ' 18.75, floored to 18, and × 10 gives 180. Setting the text runs
            ' TxtDiscount_TextChanged.
            TxtDiscount.Text = Math.Floor(Val(TxtTotal.Text.Replace(",", "")) * Val(TxtDiscount.Text) / 100 / 10) * 10
            DgPAY.Focus()
        End If
        ' The "P" itself is swallowed here too, as it is neither a digit nor a control key.
        ' Because only digits get through, a decimal point can't be typed.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtDiscount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiscount.Leave
        If IsNumeric(TxtDiscount.Text) Then
            TxtDiscount.Text = FormatNumber(CDbl(TxtDiscount.Text), 2)
        End If
    End Sub

    Private Sub TxtDiscount_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDiscount.MouseClick
        TxtDiscount.SelectAll()
    End Sub

    Private Sub TxtDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDiscount.TextChanged
        ' On a new bill with AutoRecieve set to "yes" in any case, a non-zero discount sets the
        ' first payment row's received amount to the total less the discount. For example,
        ' 1,250.00 and 180 give 1,070.00.
        If newBill = True AndAlso mdiform.AutoRecieve.ToLower = "yes" Then ''Auto Recieve
            If Not Val(TxtDiscount.Text) = 0 Then DgPAY.Rows(0).Cells(1).Value = FormatNumber(CDbl(TxtTotal.Text) - CDbl(TxtDiscount.Text), 2)
        End If
        ' Every text change counts, including ones made by code such as LoadBill.
        DiscountChanged = True
        updateBalance()
    End Sub

    Private Sub TxtTotal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTotal.Leave
        ' Totals and balance are shown to two decimals once focus leaves, provided the text is
        ' numeric.
        If IsNumeric(TxtTotal.Text) Then
            TxtTotal.Text = FormatNumber(CDbl(TxtTotal.Text), 2)
        End If
    End Sub

    Private Sub TxtBalance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBalance.Leave
        If IsNumeric(TxtBalance.Text) Then
            TxtBalance.Text = FormatNumber(CDbl(TxtBalance.Text), 2)
        End If
    End Sub

    Private Sub DgwTests_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyUp
        ' Escape may not reach KeyDown when the grid treats it as a dialog key.
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sends the loaded bill's label to the barcode printer as raw ZPL: the patient's name over the
    ''' bill number as a Code 128 barcode.
    ''' </summary>
    Private Sub BtnBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBarcode.Click
        If ActBillNumber = "" Then Exit Sub
        Try
            ' Between ^XA and ^XZ, the ZPL prints the name in font 0 at 24 dots, then a barcode 60
            ' dots high with its text line below it. Only IOException is caught; any other error
            ' passes up.
            RawPrinter.SendToPrinter("Barcode " & ActBillNumber, "^XA^FO20,10^A0N,24,24^FD" & LblName.Text & "^FS^FO20,40^BCN,60,Y,N,N^FD" & ActBillNumber & "^FS^XZ", mdiform.BcodePrinter)
        Catch ex As System.IO.IOException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub ChkCbc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCbc.CheckedChanged

    End Sub

    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub DGW1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyUp

    End Sub

    Private Sub DgwTests_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellContentClick

    End Sub

    Private Sub Label6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.Click

    End Sub

    Private Sub TxtTests_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTests.TextChanged

    End Sub

    Private Sub TxtTotal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTotal.GotFocus

    End Sub

    Private Sub TxtTotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTotal.TextChanged

    End Sub
End Class
