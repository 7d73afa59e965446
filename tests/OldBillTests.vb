Imports System.Drawing.Printing
Imports System.Reflection

' Old bills (FrmBill): load and step, edit and save, the refusals, cancel, print, open the report and the patient.
' Each test writes bills of its own (billed now unless it says otherwise) for a patient of its own.
Public Class OldBillTests
    ''' <summary>
    ''' Matches instance members of any visibility, so the form's private event handlers and fields
    ''' can be reached by reflection. Shared members are not matched.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ' A bill for a new patient: the CBC group (350, its four tests below it with a result in Haemoglobin),
    ' Fasting Blood Sugar (80) and a receipt of 200 paid a day before today.
    Private Shared Function NewBill(ByVal name As String, Optional ByVal status As String = "0", Optional ByVal hoursAgo As Integer = 0) As String
        ' The load test expects "34/Female", so Sex 'False' is shown as Female. This customer gets
        ' the highest CID, which the bill insert below picks up.
        Exec("INSERT INTO scanning.Customer (Title, NAME, Sex, AGE, Phone, Email, Location) VALUES ('Ms.', @p0, 'False', 34, '9800000001', 'ob@lab.example', 'Kochi');", name)
        ' Amount 430 is the CBC group's 350 plus Fasting Blood Sugar's 80. The date is pushed back
        ' hoursAgo hours so a test can make a bill old, and cID is taken as the highest CID, the
        ' customer inserted just before.
        Exec("INSERT INTO scanning.Bill (`Date`, cID, Doctor, Amount, Status) VALUES (NOW() - INTERVAL @p0 HOUR, (SELECT MAX(CID) FROM scanning.Customer), 'DR. ANIL KUMAR', 430, @p1);", hoursAgo, status)
        ' The new bill number is read back as the highest BillNo, so no other bill may be written
        ' between the insert and this read.
        Dim bill As String = CStr(Scalar("SELECT MAX(BillNo) FROM scanning.Bill;"))
        ' The group row G1 carries the whole 350 and its four member rows carry rate 0, with only
        ' Haemoglobin holding a result. The form shows only the group and Fasting Blood Sugar as
        ' billed rows, and a save must keep the member rows.
        Exec("INSERT INTO scanning.Tests (BillNo, TestID, TestName, Rate, Value) VALUES (@p0,'G1','CBC',350,''),(@p0,'1','Haemoglobin',0,'14.2')," &
             "(@p0,'2','Total W.B.C Count',0,''),(@p0,'3','Neutrophils',0,''),(@p0,'4','Lymphocytes',0,''),(@p0,'5','Fasting Blood Sugar',80,'');", bill)
        ' 200 paid of 430 leaves 230. The receipt is dated yesterday so that a lookup by
        ' yesterday's date and one by today's give different answers.
        Exec("INSERT INTO scanning.BillReceipt (BillNo, `Date`, cID, Amount, Recieved, Balance) VALUES (@p0, CURDATE() - INTERVAL 1 DAY, (SELECT MAX(CID) FROM scanning.Customer), 430, 200, 230);", bill)
        Return bill
    End Function

    ' The main window (settings read) and FrmBill opened with the bill number set, as the day list does.
    Private Shared Function Open(ByVal bill As String) As FrmBill
        ' The My.Forms default instance is reused from test to test. Settings are read each time,
        ' and the window is shown only if it is not yet visible.
        Dim m As mdiform = Global.jalmeTo.My.MyProject.Forms.mdiform
        m.LoadSettings()
        If Not m.Visible Then m.Show()
        ' Setting TxtBill.Text alone loads the bill: the tests check ActBillNumber and the labels
        ' straight after, with no key or button.
        Dim f As FrmBill = Global.jalmeTo.My.MyProject.Forms.FrmBill
        f.Show()
        f.BringToFront()
        f.TxtBill.Text = bill
        Return f
    End Function

    ''' <summary>
    ''' GetMethod returns Nothing for an unknown name, and the call then fails with
    ''' NullReferenceException. The arguments pass through unchanged and must match the handler's
    ''' signature.
    ''' </summary>
    Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Flags).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Calls a key handler by name as if the key were pressed, with the form itself as sender.
    ''' </summary>
    Private Shared Sub Key(ByVal f As FrmBill, ByVal handler As String, ByVal k As Keys)
        Invoke(f, handler, f, New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' The new-row placeholder is skipped, so a grid that allows adding rows yields only its real
    ''' rows.
    ''' </summary>
    Private Shared Function Names(ByVal grid As DataGridView, ByVal column As Integer) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(column).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Load_ShowsTheBill_AndStepsToTheNextAndPrevious()
        License()
        Dim bill As String = NewBill("OLD BILL LOAD")
        ' Written after the first bill, so it has the next BillNo and BtnNext should land on it.
        ' Status "1" lets the test see mdiform.BillStatus change.
        Dim nextBill As String = NewBill("OLD BILL NEXT", "1")
        Run(Sub()
                Dim f As FrmBill = Open(bill)
                Assert.Equal(bill, f.ActBillNumber)
                Assert.Equal("OLD BILL LOAD", f.LblName.Text)
                Assert.Equal("34/Female", f.LblAge.Text)
                Assert.Equal("DR. ANIL KUMAR", f.cbodr.Text)
                ' The group's tests stay under the group: two billed rows.
                Assert.Equal({"CBC", "Fasting Blood Sugar"}, Names(f.DGW1, 2))
                Assert.Equal({Format(Today.AddDays(-1), "dd-MM-yyyy")}, Names(f.DgPAY, 0))
                Assert.Equal("430.00", f.TxtTotal.Text)
                Assert.Equal("200.00", f.txtAdv.Text)
                Assert.Equal("230.00", f.TxtBalance.Text)
                ' mdiform.BillStatus is shared and follows the loaded bill: "0" here, "1" after
                ' stepping on.
                Assert.Equal("0", mdiform.BillStatus)
                Assert.True(f.BtnReport.Visible)
                f.BtnNext.PerformClick()
                Assert.Equal(nextBill, f.ActBillNumber)
                Assert.Equal("OLD BILL NEXT", f.LblName.Text)
                Assert.Equal("1", mdiform.BillStatus)
                f.BtnPre.PerformClick()
                Assert.Equal(bill, f.ActBillNumber)
            End Sub)
    End Sub

    <Fact>
    Public Sub Edit_TestsRateDiscountAndPayment_SaveWritesBillTestsAndReceipt()
        License()
        Dim bill As String = NewBill("OLD BILL EDIT")
        Run(Sub()
                Dim f As FrmBill = Open(bill)
                ' Add Serum Creatinine from the search list, remove Fasting Blood Sugar, make CBC 300.
                f.TxtTests.Text = "Serum Creat"
                Key(f, "TxtTests_KeyUp", Keys.T)
                Key(f, "TxtTests_KeyDown", Keys.Enter)
                ' Row 1 is Fasting Blood Sugar, because the CBC members stay hidden under row 0.
                f.DGW1.CurrentCell = f.DGW1.Rows(1).Cells(2)
                Key(f, "DGW1_KeyDown", Keys.Delete)
                f.DGW1.CurrentCell = f.DGW1.Rows(0).Cells(3)
                f.DGW1.CurrentCell.Value = "300"
                ' Setting Value in code raises no CellEndEdit, so the handler is called directly
                ' to take the new rate.
                Invoke(f, "DGW1_CellEndEdit", f, New DataGridViewCellEventArgs(3, 0))
                f.TxtDiscount.Text = "50"
                ' A payment row is added; entering it dates it today; 100 cash is taken.
                f.DgPAY.Rows.Add()
                ' Row 1 is the payment row just added, and column 1 holds its amount.
                f.DgPAY.CurrentCell = f.DgPAY.Rows(1).Cells(1)
                f.DgPAY.CurrentCell.Value = "100"
                Invoke(f, "DgPAY_CellEndEdit", f, New DataGridViewCellEventArgs(1, 1))
                Assert.Equal({"CBC", "Serum Creatinine"}, Names(f.DGW1, 2))
                ' 300 for CBC plus 200 for Serum Creatinine is 500. Less the 50 discount that is
                ' 450, and less 200 paid before and 100 now, 150 remains.
                Assert.Equal("150.00", f.TxtBalance.Text)
                f.BtnSave.PerformClick()
            End Sub)
        Dim b As DataRow = Table("SELECT Amount, Discount, Status FROM scanning.Bill WHERE BillNo=@p0;", bill).Rows(0)
        ' The undiscounted total is stored with the discount apart, and Status stays "0" while 150
        ' is still owed.
        Assert.Equal(500D, CDec(b("Amount")))
        Assert.Equal(50D, CDec(b("Discount")))
        Assert.Equal("0", CStr(b("Status")))
        Dim t As DataTable = Table("SELECT TestName, Rate, Value, `Range` FROM scanning.Tests WHERE BillNo=@p0 ORDER BY ID;", bill)
        ' The CBC members come back in their old order, Fasting Blood Sugar is gone, and the added
        ' test is last.
        Assert.Equal({"CBC", "Haemoglobin", "Total W.B.C Count", "Neutrophils", "Lymphocytes", "Serum Creatinine"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TestName"))).ToArray())
        Assert.Equal(300D, CDec(t.Rows(0)("Rate")))
        ' The Haemoglobin result entered before the edit must survive the rewrite of the bill's
        ' tests.
        Assert.Equal("14.2", CStr(t.Rows(1)("Value")))
        Assert.Equal("0.6 - 1.1", CStr(t.Rows(5)("Range")))
        Dim p As DataTable = Table("SELECT Recieved FROM scanning.BillReceipt WHERE BillNo=@p0 ORDER BY `Date`;", bill)
        ' Ordered by date, yesterday's 200 comes before today's 100: the old receipt is kept and
        ' the new one added.
        Assert.Equal({200D, 100D}, p.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Recieved"))).ToArray())
    End Sub

    <Fact>
    Public Sub Tests_AreRefusedOnOldAndApprovedBills()
        License()
        ' Dated 30 hours back, which the form treats as an old bill.
        Dim old As String = NewBill("OLD BILL OLD", "0", 30)
        ' Status "3" is one the form refuses as approved.
        Dim approved As String = NewBill("OLD BILL APPROVED", "3")
        Run(Sub()
                Dim f As FrmBill = Open(old)
                ClearMessages()
                f.DGW1.CurrentCell = f.DGW1.Rows(1).Cells(2)
                Key(f, "DGW1_KeyDown", Keys.Delete)
                Assert.Equal("Cannot Modify Old Bills", LastMessage())
                Assert.Equal(2, f.DGW1.Rows.Count)
                ' The single match taken with Enter, no cell picked, is refused too.
                f.TxtTests.Text = "Serum Creat"
                Key(f, "TxtTests_KeyUp", Keys.T)
                ' With no row selected, Enter in the search box takes the single match, and that
                ' path must be refused too.
                f.DgwTests.ClearSelection()
                ClearMessages()
                Key(f, "TxtTests_KeyDown", Keys.Enter)
                Assert.Equal("Cannot Modify Old Bills", LastMessage())
                Assert.Equal(2, f.DGW1.Rows.Count)
                f.TxtBill.Text = approved
                f.TxtTests.Text = "Urine"
                Key(f, "TxtTests_KeyUp", Keys.E)
                f.DgwTests.CurrentCell = f.DgwTests.Rows(0).Cells(1)
                Key(f, "DgwTests_KeyDown", Keys.Enter)
                Assert.Equal("Cannot Add Tests to an Approved Bill", LastMessage())
                ' A rate typed on an approved bill is refused at Save.
                f.DGW1.CurrentCell = f.DGW1.Rows(1).Cells(3)
                f.DGW1.CurrentCell.Value = "10"
                ' The grid accepts the edit itself; the refusal only comes at Save.
                Invoke(f, "DGW1_CellEndEdit", f, New DataGridViewCellEventArgs(3, 1))
                f.BtnSave.PerformClick()
                Assert.Equal("Cannot Modify an Approved Bill", LastMessage())
            End Sub)
        ' The stored rate is still 80, so the refused save wrote nothing.
        Assert.Equal(80D, CDec(Scalar("SELECT Rate FROM scanning.Tests WHERE BillNo=@p0 AND TestID='5';", approved)))
    End Sub

    <Fact>
    Public Sub CheckPayments_FindsTheBillsReceiptOfThatDay()
        License()
        Dim bill As String = NewBill("OLD BILL RECEIPT")
        Run(Sub()
                Dim f As FrmBill = Open(bill)
                ' Yesterday matches the bill's receipt date and today has no receipt. Dates are
                ' passed as dd-MM-yyyy.
                Assert.True(CBool(Invoke(f, "CheckPayments", Format(Today.AddDays(-1), "dd-MM-yyyy"))))
                Assert.False(CBool(Invoke(f, "CheckPayments", Format(Today, "dd-MM-yyyy"))))
            End Sub)
    End Sub

    <Fact>
    Public Sub Cancel_SetsStatusMinusOne_AndTheDayListDropsIt()
        License()
        Dim bill As String = NewBill("OLD BILL CANCEL")
        ' Status "6" is another status the form refuses as approved.
        Dim approved As String = NewBill("OLD BILL KEPT", "6")
        Run(Sub()
                Dim m As mdiform = Global.jalmeTo.My.MyProject.Forms.mdiform
                Dim f As FrmBill = Open(approved)
                ' The refusal is checked with NeverEdit "yes", and the cancel of the open bill
                ' with "no".
                m.NeverEdit = "yes"
                ClearMessages()
                f.btnTRemove.PerformClick()
                Assert.Equal("Cannot Cancel an Approved Bill", LastMessage())
                m.NeverEdit = "no"
                m.Calendar1.SetDate(Today)
                m.PopulateTree()
                Assert.Contains(bill, Names(m.DGW1, 0))
                f.TxtBill.Text = bill
                f.btnTRemove.PerformClick()
                ' The cancel itself refreshes the day list, with no further PopulateTree call.
                Assert.DoesNotContain(bill, Names(m.DGW1, 0))
            End Sub)
        ' Cancel keeps the bill row and marks it with status -1.
        Assert.Equal("-1", CStr(Scalar("SELECT Status FROM scanning.Bill WHERE BillNo=@p0;", bill)))
    End Sub

    <Fact>
    Public Sub Print_LaserPageOrReceipt_AndTheTestRequest()
        License()
        Dim bill As String = NewBill("OLD BILL PRINT")
        Run(Sub()
                Dim f As FrmBill = Open(bill)
                For Each d As PrintDocument In {f.PrintDocument1, f.PrintDocument2, f.PrintDocument3}
                    ' A preview controller renders pages into memory, so no printer is needed and
                    ' the pages can be counted.
                    d.PrintController = New PreviewPrintController()
                Next
                f.PrnLaser.Checked = True
                ' With Laser checked the bill prints through PrintDocument1; unchecked, the
                ' receipt prints through PrintDocument2.
                f.btnPrint.PerformClick()
                Assert.Single(CType(f.PrintDocument1.PrintController, PreviewPrintController).GetPreviewPageInfo())
                f.PrnLaser.Checked = False
                f.btnPrint.PerformClick()
                Assert.Single(CType(f.PrintDocument2.PrintController, PreviewPrintController).GetPreviewPageInfo())
                Assert.True(f.btnTR.Visible)
                f.btnTR.PerformClick()
                Assert.Single(CType(f.PrintDocument3.PrintController, PreviewPrintController).GetPreviewPageInfo())
                ' Each row is written as name^G for a group or name^T for a test, joined with |,
                ' in bill order with the group's members after it.
                Assert.Equal("CBC^G|Haemoglobin^T|Total W.B.C Count^T|Neutrophils^T|Lymphocytes^T|Fasting Blood Sugar^T",
                             CStr(f.GetType().GetField("TestsToRequest", Flags).GetValue(f)))
            End Sub)
        ' A receipt with more tests than one page holds goes on to a second page.
        Dim longBill As String = NewBill("OLD BILL LONG")
        ' seq_1_to_40 is a MariaDB sequence table yielding 1 to 40, so forty more tests at 10 each
        ' are added to the bill.
        Exec("INSERT INTO scanning.Tests (BillNo, TestID, TestName, Rate) SELECT @p0, CONCAT('L', seq), CONCAT('Long Test ', seq), 10 FROM seq_1_to_40;", longBill)
        Run(Sub()
                Dim f As FrmBill = Open(longBill)
                f.PrintDocument2.PrintController = New PreviewPrintController()
                f.PrnLaser.Checked = False
                f.btnPrint.PerformClick()
                ' The forty extra rows overflow the first receipt page, giving exactly two pages.
                Assert.Equal(2, CType(f.PrintDocument2.PrintController, PreviewPrintController).GetPreviewPageInfo().Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditCustomer_OpensThePatient_AndTheBillLoadedAgainShowsTheSavedDetails()
        License()
        Dim bill As String = NewBill("OLD BILL PATIENT")
        Run(Sub()
                Dim f As FrmBill = Open(bill)
                f.btnEditCustomer.PerformClick()
                Dim c As customer1 = Global.jalmeTo.My.MyProject.Forms.customer1
                Assert.Equal("OLD BILL PATIENT", c.CusName.Text)
                ' Sex 'False' checks the female option.
                Assert.True(c.female.Checked)
                Assert.Equal("&Edit Customer", c.BtnSave.Text)
                ' Clicked once before the mobile and location are typed and once after. The reload
                ' below expects the values present at the second click.
                c.BtnSave.PerformClick()
                c.CusMob.Text = "9811112222" : c.cusAdd.Text = "Aluva"
                c.BtnSave.PerformClick()
                Assert.Equal("&Edit Customer", c.BtnSave.Text)
                ' Enter in the bill number reloads the bill, which must now show the patient's
                ' saved phone and location.
                Key(f, "TxtBill_KeyDown", Keys.Enter)
                Assert.Equal({"9811112222", "Aluva"}, {f.LblPhone.Text, f.lblLoc.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenReport_ShowsTheResultsOfTheBill()
        License()
        Dim bill As String = NewBill("OLD BILL REPORT")
        Run(Sub()
                Dim f As FrmBill = Open(bill)
                f.BtnReport.PerformClick()
                Assert.Equal(bill, Global.jalmeTo.My.MyProject.Forms.tech.TxtSid.Text)
                ' Opening the report hands the bill number to the tech form and closes and
                ' disposes the bill form.
                Assert.True(f.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub Close_WithUnsavedChangesAsks_AndYesSaves()
        License()
        Dim bill As String = NewBill("OLD BILL CLOSE")
        Run(Sub()
                Dim f As FrmBill = Open(bill)
                f.TxtDiscount.Text = "30"
                ClearMessages()
                ' The close as the user's close raises it (an MDI child here gets no window of its own).
                Invoke(f, "FrmBill_FormClosing", f, New FormClosingEventArgs(CloseReason.UserClosing, False))
                Assert.Equal("Save the changes to Bill " & bill & "?", LastMessage())
            End Sub)
        ' The stored discount of 30 shows the question was answered yes and the change saved.
        Assert.Equal(30D, CDec(Scalar("SELECT Discount FROM scanning.Bill WHERE BillNo=@p0;", bill)))
    End Sub
End Class
