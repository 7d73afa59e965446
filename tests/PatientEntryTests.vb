Imports System.IO
Imports System.Reflection

' Patient entry and new bill (customer1): register, find, bill, pay, save and print; doctor booking (frmDrBooking).
Public Class PatientEntryTests
    ''' <summary>
    ''' Matches instance members of any visibility, so the forms' private handlers and fields can be
    ''' reached.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ' The main window unlocked at the given feature level, and customer1 opened anew by F3 (Patient Entry).
    Private Shared Function Entry(Optional ByVal features As String = "1") As customer1
        License()
        Return Run(Function()
                       Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
                       If Not m.Visible Then m.Show()
                       ' A locked main window, with the license panel showing or Go disabled, is
                       ' extended first so the menu item can open patient entry.
                       If m.LicPanel.Visible Or Not m.BtnGo.Enabled Then m.ExtendLicense()
                       ' The feature level is set before the menu click so the form opens under
                       ' it.
                       m.Features = features
                       m.CustomerEntryToolStripMenuItem.PerformClick()
                       Return jalmeTo.My.MyProject.Forms.customer1
                   End Function)
    End Function

    ' Calls a private method of the form as the program (or its event) would.
    Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' GetMethod returns Nothing for an unknown name, and Invoke then fails with
        ' NullReferenceException. The arguments must match the method's signature.
        Return target.GetType().GetMethod(name, Flags).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Takes any Form, so the same helper serves customer1 and the other forms.
    ''' </summary>
    Private Shared Sub Key(ByVal f As Form, ByVal handler As String, ByVal k As Keys)
        Invoke(f, handler, f, New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' Reads a private instance field such as OldUser. An unknown name fails the same way as
    ''' Invoke.
    ''' </summary>
    Private Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, Flags).GetValue(target)
    End Function

    Private Shared Function NewCustomer(ByVal name As String, ByVal phone As String) As String
        ' Sex 'True' loads as male, and the Whatsapp value shows in txtIP when the patient is
        ' picked.
        Exec("INSERT INTO scanning.Customer (NAME, Title, AGE, Sex, Phone, Whatsapp, Email, Location, Password) VALUES (@p0,'Mr.',41,'True',@p1,'W-1','x@mail.example','ALUVA','pw1');", name, phone)
        Return CStr(Scalar("SELECT MAX(CID) FROM scanning.Customer;"))
    End Function

    <Fact>
    Public Sub Entry_F3OpensTheFormWithTheNextNumbers()
        Dim f = Entry()
        ' The expected numbers are the highest stored plus one, or 500001 and 100001 on empty
        ' tables. They are read after the form opened, so opening it must not write a customer or
        ' a bill.
        Dim cid = CStr(Scalar("SELECT IFNULL(MAX(CID)+1,500001) FROM scanning.Customer;"))
        Dim bill = CStr(Scalar("SELECT IFNULL(MAX(BillNo)+1,100001) FROM scanning.Bill;"))
        Run(Sub()
                Assert.True(f.Visible)
                Assert.Same(jalmeTo.My.MyProject.Forms.mdiform, f.MdiParent)
                Assert.Equal(cid, f.CusID.Text)
                Assert.Equal(bill, f.lblBillNo.Text)
                ' A patient not yet saved has no booking button.
                Assert.False(f.btnBooking.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Register_EnterWalksTheFieldsAndSaveWritesTheCustomer()
        Dim f = Entry("3")
        Dim cid = Run(Function()
                          f.CusTitle.SelectedItem = "Mrs."
                          f.CusName.Text = "ANU REGISTER"
                          ' Each Enter moves focus to the next field: name, age, months, then the
                          ' female option.
                          Key(f, "CusName_KeyDown", Keys.Enter)
                          Assert.True(f.CusAge.Focused, "CusAge focused")
                          f.CusAge.Text = "34"
                          Key(f, "CusAge_KeyDown", Keys.Enter)
                          Assert.True(f.CusMonth.Focused, "CusMonth focused")
                          Key(f, "CusMonth_KeyDown", Keys.Enter)
                          Assert.True(f.female.Focused, "female focused")
                          f.CusMob.Text = "9800011111"
                          ' The mobile box's Enter handler is CusApp_KeyDown, and it moves on to
                          ' the e-mail.
                          Key(f, "CusApp_KeyDown", Keys.Enter)
                          Assert.True(f.CusEmail.Focused, "CusEmail focused")
                          f.CusEmail.Text = "anu@mail.example"
                          Key(f, "CusEmail_KeyDown", Keys.Enter)
                          Assert.True(f.txtIP.Focused, "txtIP focused")
                          f.txtIP.Text = "ESI-77"
                          Key(f, "txtIP_KeyDown", Keys.Enter)
                          Assert.True(f.cusAdd.Focused, "cusAdd focused")
                          f.cusAdd.Text = "KOCHI"
                          ' Saving turns the form to editing: the caption becomes &Edit Customer,
                          ' the mobile is locked and booking appears.
                          f.BtnSave.PerformClick()
                          Assert.Equal("&Edit Customer", f.BtnSave.Text)
                          Assert.False(f.CusMob.Enabled)
                          Assert.True(f.btnBooking.Visible, "booking shown")
                          Return f.CusID.Text
                      End Function)
        Dim row = Table("SELECT * FROM scanning.Customer WHERE CID=@p0;", cid).Rows(0)
        Assert.Equal("ANU REGISTER", row("NAME"))
        Assert.Equal("Mrs.", row("Title"))
        ' The female option is stored as Sex 'False'.
        Assert.Equal("False", row("Sex"))
        Assert.Equal(34, CInt(row("AGE")))
        Assert.Equal("9800011111", row("Phone"))
        ' txtIP is stored in the Whatsapp column.
        Assert.Equal("ESI-77", row("Whatsapp"))
        Assert.Equal("anu@mail.example", row("Email"))
        Assert.Equal("KOCHI", row("Location"))
        ' The new patient is given a password of eight characters.
        Assert.Equal(8, CStr(row("Password")).Length)
    End Sub

    <Fact>
    Public Sub VerifyData_RefusesWhatItChecks()
        Dim f = Entry()
        Try
            Run(Sub()
                    ClearMessages()
                    ' On a blank form the name is checked first, and its box is turned OrangeRed.
                    Assert.False(f.VerifyData())
                    Assert.Equal("Please enter the Customer Name", LastMessage())
                    Assert.Equal(Color.OrangeRed, f.CusName.BackColor)
                    f.CusName.Text = "RULE CHECK" : f.CusMob.Text = "9800022222" : f.CusAge.Text = "30" : f.cusAdd.Text = "KOCHI"
                    ' One e-mail has no dot after the @, one has no @, and one has a space; each
                    ' is refused with the same message.
                    For Each bad In {"rule@mail", "rule.mail.example", "rule @mail.example"}
                        f.CusEmail.Text = bad
                        Assert.False(f.VerifyData())
                        Assert.Equal("The Email ID entered Seems Wrong. Please Correct", LastMessage())
                    Next
                    ' A long age confirmed after it doesn't let the wrong e-mail through.
                    f.CusAge.Text = "101"
                    ' An age of 101 is refused too while the e-mail is still the last bad one.
                    Assert.False(f.VerifyData())
                    f.CusAge.Text = "30"
                    f.CusEmail.Text = "rule.check@mail.example"
                    ' With the age back to 30 and a well-formed e-mail, every check passes.
                    Assert.True(f.VerifyData())
                    f.CusAge.Text = ""
                    Assert.False(f.VerifyData())
                    Assert.Equal("Please Enter The Age / Months / Days", LastMessage())
                    f.CusAge.Text = "30" : f.cusAdd.Text = ""
                    Assert.False(f.VerifyData())
                    Assert.Equal("Please Enter The Location", LastMessage())
                    f.cusAdd.Text = "KOCHI" : f.CusMob.Text = ""
                    ' Answer is the reply given to the question raised for an empty mobile. No
                    ' refuses the data and marks the box.
                    Answer = DialogResult.No
                    Assert.False(f.VerifyData())
                    Assert.Equal(Color.OrangeRed, f.CusMob.BackColor)
                    f.CusMob.Text = "9"
                    ' Typing into the mobile box takes the OrangeRed mark away again.
                    Assert.Equal(Color.White, f.CusMob.BackColor)
                    f.CusMob.Text = ""
                    Answer = DialogResult.Yes
                    ' Yes lets the data through with no mobile.
                    Assert.True(f.VerifyData())
                    ' Digits only in age and mobile.
                    Dim letter As New KeyPressEventArgs("a"c)
                    ' The age box uses TxtSample_KeyPress, which marks a letter as handled so it
                    ' is never typed.
                    Invoke(f, "TxtSample_KeyPress", f.CusAge, letter)
                    Assert.True(letter.Handled)
                    Dim digit As New KeyPressEventArgs("7"c)
                    Invoke(f, "CusApp_KeyPress", f.CusMob, digit)
                    Assert.False(digit.Handled)
                End Sub)
        Finally
            ' Answer goes back to Yes even when an assertion fails, so later tests find the
            ' default reply.
            Answer = DialogResult.Yes
        End Try
    End Sub

    <Fact>
    Public Sub Find_ByNameOrMobilePickAndHistoryOpensTheBill()
        Dim cid = NewCustomer("FINDA KUMAR", "9811122233")
        ' Two bills for the patient, the first dated earlier. Each number is read back as the
        ' highest BillNo right after its insert.
        Exec("INSERT INTO scanning.Bill (cID, `Date`, Amount, Status) VALUES (@p0, '2024-01-05 10:00:00', 100, '1');", cid)
        Dim older = CStr(Scalar("SELECT MAX(BillNo) FROM scanning.Bill;"))
        Exec("INSERT INTO scanning.Bill (cID, `Date`, Amount, Status) VALUES (@p0, '2024-03-07 10:00:00', 200, '0');", cid)
        Dim newer = CStr(Scalar("SELECT MAX(BillNo) FROM scanning.Bill;"))
        Dim f = Entry("3")
        Run(Sub()
                f.CusName.Text = "NDA KUM"
                ' The search matches anywhere in the name, so "NDA KUM" finds the patient, and the
                ' list is placed right under the name box.
                Key(f, "CusName_KeyUp", Keys.M)
                Assert.True(f.DataGridView1.Visible)
                Assert.Equal(f.CusName.Bottom, f.DataGridView1.Top)
                Assert.Equal({cid}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                f.CusName.Text = "NO SUCH NAME ZZ"
                Key(f, "CusName_KeyUp", Keys.Z)
                Assert.False(f.DataGridView1.Visible)
                f.CusName.Text = ""
                f.CusMob.Text = "1122233"
                ' The mobile search matches part of the number and moves the list under the mobile
                ' box.
                Key(f, "CusMob_KeyUp", Keys.D3)
                Assert.True(f.DataGridView1.Visible)
                Assert.Equal(f.CusMob.Bottom, f.DataGridView1.Top)
                Assert.Equal("FINDA KUMAR", CStr(f.DataGridView1.Rows(0).Cells(1).Value))
                ' Picking the row closes the list and loads the whole stored patient into the
                ' form.
                Invoke(f, "DataGridView1_CellClick1", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
                Assert.False(f.DataGridView1.Visible)
                Assert.Equal(cid, f.CusID.Text)
                Assert.Equal("FINDA KUMAR", f.CusName.Text)
                Assert.Equal("41", f.CusAge.Text)
                Assert.True(f.male.Checked)
                Assert.Equal("9811122233", f.CusMob.Text)
                Assert.Equal("W-1", f.txtIP.Text)
                Assert.Equal("ALUVA", f.cusAdd.Text)
                Assert.Equal("pw1", f.Passwd.Text)
                Assert.True(CBool(Field(f, "OldUser")))
                Assert.Equal("&Edit Customer", f.BtnSave.Text)
                Assert.False(f.CusMob.Enabled)
                Assert.True(f.btnBooking.Visible)
                ' History lists the patient's bills newest first, with dates shown day-month-year.
                Assert.Equal({newer, older}, f.GrdHistory.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                Assert.Equal("05-01-2024", CStr(f.GrdHistory.Rows(1).Cells(1).Value))
                f.GrdHistory.CurrentCell = f.GrdHistory.Rows(1).Cells(0)
                ' Clicking the older bill's row opens FrmBill on that number.
                Invoke(f, "GrdHistory_CellMouseClick", f.GrdHistory, New DataGridViewCellMouseEventArgs(0, 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                Dim b = jalmeTo.My.MyProject.Forms.FrmBill
                Assert.True(b.Visible)
                Assert.Equal(older, b.TxtBill.Text)
                ' Closed so FrmBill is not left open for later tests.
                b.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub Bill_AddRemoveRateDiscountAndPayments()
        Dim f = Entry()
        Run(Sub()
                f.CusName.Text = "BILL MAKER"
                ' A search with one match: Enter adds it.
                f.TxtTests.Text = "Haemoglo"
                Key(f, "TxtTests_KeyUp", Keys.O)
                Assert.True(f.DgwTests.Visible)
                ' With one match listed, Enter in the search box adds it: Haemoglobin, ID 1.
                Key(f, "TxtTests_KeyDown", Keys.Enter)
                ' A group picked in the list.
                f.TxtTests.Text = "CBC"
                Key(f, "TxtTests_KeyUp", Keys.C)
                ' The CBC group is found by "Group" in its type column rather than by position.
                Dim g = f.DgwTests.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(3).Value) = "Group")
                f.DgwTests.CurrentCell = g.Cells(0)
                Key(f, "DgwTests_KeyDown", Keys.Enter)
                f.TxtTests.Text = "Urine"
                Key(f, "TxtTests_KeyUp", Keys.E)
                f.DgwTests.CurrentCell = f.DgwTests.Rows(0).Cells(0)
                ' A double-click on the first Urine match adds it as ID 7.
                Invoke(f, "DgwTests_CellDoubleClick", f.DgwTests, New DataGridViewCellEventArgs(0, 0))
                Assert.Equal({"1", "G1", "7"}, f.DGW1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                ' The later totals give the rates: 550 is Haemoglobin 150 plus CBC 350 plus the
                ' Urine test 50.
                Assert.Equal("550.00", f.TxtTotal.Text)
                ' Remove: the serials are numbered again.
                f.DGW1.CurrentCell = f.DGW1.Rows(0).Cells(3)
                Key(f, "DGW1_KeyDown", Keys.Delete)
                Assert.Equal({"G1", "7"}, f.DGW1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                ' Column 1 holds the serial, numbered again from 1 after the removal.
                Assert.Equal({"1", "2"}, f.DGW1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
                Assert.Equal("400.00", f.TxtTotal.Text)
                ' A new rate.
                f.DGW1.CurrentCell = f.DGW1.Rows(1).Cells(3)
                f.DGW1.CurrentCell.Value = "250"
                Invoke(f, "DGW1_CellEndEdit", f.DGW1, New DataGridViewCellEventArgs(3, 1))
                ' The rate is formatted to two decimals, and the total becomes 350 + 250 = 600.
                Assert.Equal("250.00", CStr(f.DGW1.Rows(1).Cells(3).Value))
                Assert.Equal("600.00", f.TxtTotal.Text)
                ' 15 "P": 15% of 600 = 90, down to a multiple of 10.
                f.TxtDiscount.Text = "15"
                Invoke(f, "TxtDiscount_KeyPress", f.TxtDiscount, New KeyPressEventArgs("P"c))
                Assert.Equal("90", f.TxtDiscount.Text)
                ' 600 less the 90 discount leaves 510.
                Assert.Equal("510.00", f.GTotal.Text)
                ' Cash and card: digits and one point, formatted on leave, balance kept.
                Dim k As New KeyPressEventArgs("x"c)
                ' Cash and card share txtAdv_KeyPress, and a letter is blocked.
                Invoke(f, "txtAdv_KeyPress", f.txtAdv, k)
                Assert.True(k.Handled)
                f.txtCard.Text = "12.5"
                k = New KeyPressEventArgs("."c)
                ' A second point is blocked, because the card already holds one.
                Invoke(f, "txtAdv_KeyPress", f.txtCard, k)
                Assert.True(k.Handled)
                f.txtAdv.Text = "300"
                f.txtCard.Text = ""
                ' Leaving an empty box writes 0.00, so the balance is 510 − 300 cash − 0 card =
                ' 210.
                Invoke(f, "txtAdv_Leave", f.txtCard, EventArgs.Empty)
                Assert.Equal("0.00", f.txtCard.Text)
                Assert.Equal("210.00", f.TxtBalance.Text)
                f.txtCard.Text = "150.5"
                Invoke(f, "txtAdv_Leave", f.txtCard, EventArgs.Empty)
                Assert.Equal("150.50", f.txtCard.Text)
                ' 510 − 300 − 150.50 = 59.50, with the card formatted to two decimals on leave.
                Assert.Equal("59.50", f.TxtBalance.Text)
            End Sub)
    End Sub

    ' A child's bill: a profile group holding a test and the CBC group, and a test with its own rate.
    Private Shared Function Biller(ByVal f As customer1, ByVal name As String) As String
        ' The group is looked up by name and made only once, because rows stay in the tables from
        ' test to test.
        Dim gid = CStr(Scalar("SELECT ID FROM scanning.testgroup WHERE GroupName='SUGAR PROFILE';"))
        If gid = "" Then
            ' Tests lists the members as T5 for test 5 and G1 for the CBC group, ending in a
            ' comma. The group bills 600 on its own.
            Exec("INSERT INTO scanning.testgroup (GroupName, Section, GroupCode, Tests, Rate) VALUES ('SUGAR PROFILE','BIOCHEMISTRY','SPRO','T5,G1,',600);")
            gid = CStr(Scalar("SELECT ID FROM scanning.testgroup WHERE GroupName='SUGAR PROFILE';"))
        End If
        Run(Sub()
                ' Age 8 makes the patient a child for the ranges written on save.
                f.CusName.Text = name : f.CusAge.Text = "8" : f.female.Checked = True
                f.CusMob.Text = "9000000001" : f.cusAdd.Text = "EDAPPALLY" : f.cbodr.Text = "Meera Nair"
                Invoke(f, "AddTests", gid, "Group")
                Invoke(f, "AddTests", "6", "Test")
                ' Tests added through AddTests are totalled only when updateTotal is called.
                Invoke(f, "updateTotal")
                ' 600 plus 200 for test 6 is 800, and less 100 it is 700. That is covered by 500
                ' cash and 200 card.
                f.TxtDiscount.Text = "100.00"
                f.txtAdv.Text = "500.00"
                f.txtCard.Text = "200.00"
            End Sub)
        Return gid
    End Function

    <Fact>
    Public Sub SaveBill_WritesCustomerBillTestsReceiptAndClears()
        Dim f = Entry()
        Dim gid = Biller(f, "SAVE BILLER")
        Dim bill = ""
        Run(Sub()
                ' Both print options are off, so saving prints nothing.
                f.ChkPrint.Checked = False : f.chkTestRequest.Checked = False
                Assert.Equal("0.00", f.TxtBalance.Text)
                bill = f.lblBillNo.Text
                f.btnSaveBill.PerformClick()
                Assert.Equal("", f.CusName.Text)
                Assert.Equal(0, f.DGW1.Rows.Count)
                Assert.Equal("0.00", f.TxtTotal.Text)
                ' The save clears the form and shows the next bill number.
                Assert.Equal(CStr(CInt(bill) + 1), f.lblBillNo.Text)
                Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
                ' The saved bill must appear in the main window's day list.
                Assert.Contains(m.DGW1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = bill)
            End Sub)
        Dim b = Table("SELECT b.*, c.NAME FROM scanning.Bill b JOIN scanning.Customer c ON c.CID=b.cID WHERE BillNo=@p0;", bill).Rows(0)
        Assert.Equal("SAVE BILLER", b("NAME"))
        Assert.Equal("Meera Nair", b("Doctor"))
        Assert.Equal(800D, CDec(b("Amount")))
        Assert.Equal(100D, CDec(b("Discount")))
        ' Paid in full, the bill is stored with status "1".
        Assert.Equal("1", b("Status"))
        Dim t = Table("SELECT TestID, TestName, Rate, `Range`, Unit, Section FROM scanning.Tests WHERE BillNo=@p0 ORDER BY ID;", bill)
        ' The profile row comes first, then test 5, the nested CBC row and its four members, with
        ' test 6 last.
        Assert.Equal({"G" & gid, "5", "G1", "1", "2", "3", "4", "6"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TestID"))).ToArray())
        ' Only the profile and the standalone test carry rates; every row inside the profile is 0.
        Assert.Equal({600D, 0D, 0D, 0D, 0D, 0D, 0D, 200D}, t.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Rate"))).ToArray())
        ' A child: the child range.
        Assert.Equal("11.0 - 14.0", t.Rows(3)("Range"))
        Assert.Equal("g/dL", t.Rows(3)("Unit"))
        ' Row 2 is the nested CBC row, and it carries its section.
        Assert.Equal("HAEMATOLOGY", t.Rows(2)("Section"))
        Dim r0 = Table("SELECT * FROM scanning.BillReceipt WHERE BillNo=@p0;", bill)
        Assert.Equal(1, r0.Rows.Count)
        Assert.Equal(Today, CDate(r0.Rows(0)("Date")))
        ' Cash goes in Recieved and card in Card on a single receipt dated today for the same
        ' customer, leaving balance 0.
        Assert.Equal(500D, CDec(r0.Rows(0)("Recieved")))
        Assert.Equal(200D, CDec(r0.Rows(0)("Card")))
        Assert.Equal(0D, CDec(r0.Rows(0)("Balance")))
        Assert.Equal(b("cID"), r0.Rows(0)("cID"))
    End Sub

    <Fact>
    Public Sub SaveBill_UnpaidIsOpenAndAnEmptyBillIsRefused()
        Dim f = Entry()
        Run(Sub()
                ClearMessages()
                f.btnSaveBill.PerformClick()
                ' With no tests, the save is refused.
                Assert.Equal("Please add the tests", LastMessage())
            End Sub)
        Biller(f, "OPEN BILLER")
        Dim bill = Run(Function()
                           f.ChkPrint.Checked = False : f.chkTestRequest.Checked = False
                           ' With no card payment, 700 − 500 leaves 200 owed, so the bill is
                           ' stored open with status "0".
                           f.txtCard.Text = "0.00"
                           Dim n = f.lblBillNo.Text
                           f.btnSaveBill.PerformClick()
                           Return n
                       End Function)
        Assert.Equal("0", Scalar("SELECT Status FROM scanning.Bill WHERE BillNo=@p0;", bill))
        Assert.Equal(200D, CDec(Scalar("SELECT Balance FROM scanning.BillReceipt WHERE BillNo=@p0;", bill)))
    End Sub

    <Fact>
    Public Sub SaveBill_PrintsAsTheOptionsAsk()
        Dim f = Entry()
        Biller(f, "PRINT BILLER")
        Dim since = Now.AddSeconds(-1)
        Dim paper As String = ""
        ' Records the paper name of the page printed, with " on its side" added when landscape.
        Dim page As Printing.PrintPageEventHandler = Sub(s, e) paper = e.PageSettings.PaperSize.PaperName & If(e.PageSettings.Landscape, " on its side", "")
        AddHandler f.PrintDocument1.PrintPage, page
        Dim bill = Run(Function()
                           f.ChkPrint.Checked = True : f.PrnLaser.Checked = True : f.chkBill.Checked = True : f.chkTestRequest.Checked = True
                           Dim n = f.lblBillNo.Text
                           f.btnSaveBill.PerformClick()
                           Return n
                       End Function)
        ' Removed after the save, so later prints from this reused form no longer overwrite paper.
        RemoveHandler f.PrintDocument1.PrintPage, page
        ' The bill is laid out 770 wide and 550 high: A5 on its side.
        Assert.Equal("A5 on its side", paper)
        ' Printed returns the text printed since the given time, and it must contain every given
        ' string.
        Assert.NotNull(Printed(since, "BILL NO", bill, "PRINT BILLER", "Meera Nair", "SUGAR PROFILE", "Serum Creatinine"))
        ' The test request lists the groups opened, in the order of the bill.
        Dim request = Printed(since, "TEST REQUEST FORM", "PRINT BILLER")
        Assert.NotNull(request)
        Dim names = {"SUGAR PROFILE", "Fasting Blood Sugar", "CBC", "Haemoglobin", "Lymphocytes", "Serum Creatinine"}
        ' Sorting the names by where they appear leaves them unchanged only if they appear in this
        ' order.
        Assert.Equal(names, names.OrderBy(Function(n) request.IndexOf(n)).ToArray())
        ' Needed because a missing name gets -1 and sorts first. If SUGAR PROFILE were missing,
        ' the order check alone would still pass.
        Assert.DoesNotContain(names, Function(n) request.IndexOf(n) < 0)
        ' Without A5 laser: the small receipt.
        Biller(f, "SMALL BILLER")
        since = Now.AddSeconds(-1)
        Run(Sub()
                f.PrnLaser.Checked = False : f.chkTestRequest.Checked = False
                f.btnSaveBill.PerformClick()
            End Sub)
        ' The small receipt carries TEST NAME and RATE headings.
        Assert.NotNull(Printed(since, "SMALL BILLER", "TEST NAME", "RATE", "Serum Creatinine"))
    End Sub

    <Fact>
    Public Sub Booking_ForTheSavedPatientBookVisitCancelAndPrint()
        ' A doctor with fee 300, stored with status '1'.
        Exec("INSERT INTO scanning.cDoctors (Name, Degree, Dept, RegNo, CTime, CDays, CFees, CRoom, FCDays, Status) VALUES ('Booking Test','MBBS','General','R-11','10 AM - 1 PM','Mon-Sat',300,'R2',7,'1');")
        Dim did = CStr(Scalar("SELECT MAX(ID) FROM scanning.cDoctors;"))
        Dim cid = NewCustomer("BOOK PATIENT", "9822200000")
        Dim f = Entry()
        Dim since = Now.AddSeconds(-1)
        Dim b = Run(Function()
                        ' loadData fills the form from the customer found by CiD, and the ID box
                        ' is then set to match.
                        Invoke(f, "loadData", "CiD", cid)
                        f.CusID.Text = cid
                        Assert.True(f.btnBooking.Visible)
                        f.btnBooking.PerformClick()
                        Dim d = jalmeTo.My.MyProject.Forms.frmDrBooking
                        Assert.True(d.Visible)
                        Assert.Equal(cid, d.CusID.Text)
                        ' The booking form shows the name with the age in brackets after it.
                        Assert.StartsWith("BOOK PATIENT (41", d.CusName.Text)
                        d.CboDr.Text = "Booking Test"
                        ' Choosing the doctor fills the fee with two decimals.
                        Assert.Equal("300.00", d.txtfee.Text)
                        d.btnBook.PerformClick()
                        ' The first booking gets token 1 and appears in the chart.
                        Assert.Equal("1", d.txtTocken.Text)
                        Assert.Equal(1, d.DGW1.Rows.Count)
                        ' Visited: picked from the chart, then checked.
                        d.DGW1.CurrentCell = d.DGW1.Rows(0).Cells(0)
                        ' The booking is picked from the chart before chkStatus is set, so the
                        ' visit mark goes to that booking.
                        Invoke(d, "DGW1_CellClick", d.DGW1, New DataGridViewCellEventArgs(0, 0))
                        d.chkStatus.Checked = True
                        Return d
                    End Function)
        ' The visit is stored as Status "Y".
        Assert.Equal("Y", Scalar("SELECT Status FROM scanning.dbooking WHERE CID=@p0 AND DID=@p1;", cid, did))
        Run(Sub()
                b.BtnPrint.PerformClick()
                b.BtnQuote.PerformClick()
                ClearMessages()
                b.btnCancel.PerformClick()
                ' Cancel deletes the booking, leaving no row for the patient.
                Assert.Equal("Booking Has Been Cancelled", LastMessage())
                b.Close()
            End Sub)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM scanning.dbooking WHERE CID=@p0;", cid)))
        ' One printout carries the doctor's visiting days. The other carries the patient with
        ' Weight and mm/Hg fields and the doctor as Dr.Booking Test.
        Assert.NotNull(Printed(since, "Visiting Days", "Booking Test", "BOOK PATIENT"))
        Assert.NotNull(Printed(since, "BOOK PATIENT", "Weight", "mm/Hg", "Dr.Booking Test"))
    End Sub
End Class
