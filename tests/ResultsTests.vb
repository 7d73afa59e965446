Imports System.Drawing.Printing

' The mail and SMS stand-in of stubs/MailSms, started for the results tests and stopped after them.
Public Class MailSmsSink
    Implements IDisposable
    ''' <summary>
    ''' Folder passed to the sink process as its only argument. Clear and Files work on this folder,
    ''' so tests see exactly the files the sink writes here.
    ''' </summary>
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "jalmeTo-mailsms")
    ''' <summary>
    ''' Process started by the constructor and ended by Dispose.
    ''' </summary>
    Private ReadOnly Sink As Process

    ''' <summary>
    ''' Finds the sink executable and builds it if it is missing. It then starts the sink and waits
    ''' until the sink accepts connections. Because xUnit creates this fixture before the first test
    ''' of the class, each test starts with the sink already running.
    ''' </summary>
    Public Sub New()
        ' Beside the tests when it was built there, else in stubs/ of the work tree the tests were built in.
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MailSms.exe")
        ' Four ".." steps climb from the test output folder to the tree above the test project.
        ' For example, tests/bin/Debug/net48/ becomes the parent of tests, and stubs/MailSms is
        ' resolved from there.
        Dim dir As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "MailSms"))
        ' Falls back to the stub project's own Debug net48 output.
        If Not IO.File.Exists(exe) Then exe = IO.Path.Combine(dir, "bin", "Debug", "net48", "MailSms.exe")
        ' WaitForExit blocks until the build finishes. The exe path is not searched again, so the
        ' start below uses the Debug output path from the fallback.
        If Not IO.File.Exists(exe) Then Process.Start("dotnet", "build """ & dir & """ -nologo -v q").WaitForExit()
        ' Quotes both paths so spaces survive, and passes the folder to the sink. UseShellExecute
        ' must be False for RedirectStandardOutput to be allowed.
        Sink = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & Folder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Polls at most 100 times with a 100 ms pause, about ten seconds in all. If no attempt
        ' connects, the loop simply ends and the tests go on.
        For i As Integer = 1 To 100
            Try
                ' Opening a connection and closing it at once only proves that something is
                ' listening on local port 8025.
                Using c As New Net.Sockets.TcpClient("127.0.0.1", 8025)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Tests call this before acting, so they count only the files their own actions produce.
    ''' Directory.GetFiles throws if the folder does not exist yet.
    ''' </summary>
    Public Sub Clear()
        For Each f As String In IO.Directory.GetFiles(Folder)
            IO.File.Delete(f)
        Next
    End Sub

    ' The texts of the files stored so far that match the pattern, oldest first.
    Public Function Files(ByVal pattern As String) As List(Of String)
        ' Files are sorted by full path as plain strings. Oldest-first therefore holds only as far
        ' as the sink's file names sort in creation order.
        Return IO.Directory.GetFiles(Folder, pattern).OrderBy(Function(f) f).Select(Function(f) IO.File.ReadAllText(f)).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Process.Kill throws on a process that has already exited, hence the HasExited check.
        If Not Sink.HasExited Then Sink.Kill()
    End Sub
End Class

' Results (tech, FrmCBC, frmHistory): open a sample, enter and calculate values, save, approve, print, PDF,
' e-mail, SMS, CBC values and the patient's history.
Public Class ResultsTests
    Implements IClassFixture(Of MailSmsSink)
    ''' <summary>
    ''' The one fixture instance that xUnit shares across every test in this class.
    ''' </summary>
    Private ReadOnly Sink As MailSmsSink

    ''' <summary>
    ''' xUnit injects the class fixture here and disposes it after the last test of the class.
    ''' </summary>
    Public Sub New(ByVal sink As MailSmsSink)
        Me.Sink = sink
    End Sub

    ' A bill in the given status for a new patient (Mr. name, male, 40), or for the last patient when name is
    ' "", with its tests, each "TestID|TestName|Section|Unit|Range|Value"; returns the bill number.
    Private Shared Function NewBill(ByVal name As String, ByVal status As String, ByVal ParamArray tests() As String) As String
        ' A non-empty name adds a customer. The phone number and e-mail stored here are what the
        ' SMS and mail tests later look for in the sink's files.
        If name <> "" Then Exec("INSERT INTO scanning.Customer (Title, NAME, Sex, AGE, Phone, Email) VALUES ('Mr.', @p0, 'True', 40, '9000000001', 'patient@example.test');", name)
        ' The bill goes to the highest customer ID. That is the customer just inserted, or, when
        ' name is "", the latest existing one, which lets a second bill share a patient with the
        ' first.
        Exec("INSERT INTO scanning.Bill (cID, Doctor, Amount, Status) VALUES ((SELECT MAX(CID) FROM scanning.Customer), 'Anil Kumar', 500, @p0);", status)
        ' Reads back the new bill's number as the highest one.
        Dim bill As String = CStr(Scalar("SELECT MAX(BillNo) FROM scanning.Bill;"))
        For Each t As String In tests
            ' Each spec needs six fields, or f(5) throws. Empty fields are stored as empty
            ' strings; "G1|CBC|HAEMATOLOGY|||" gives a group row with blank unit, range and value.
            Dim f() As String = t.Split("|"c)
            ' Range is back-quoted because RANGE is a reserved word in MySQL.
            Exec("INSERT INTO scanning.Tests (BillNo, TestID, TestName, Section, Unit, `Range`, Value) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6);", bill, f(0), f(1), f(2), f(3), f(4), f(5))
        Next
        Return bill
    End Function

    ' The results screen for a bill, as FrmBill's Open Report opens it, under the main window with its settings
    ' and the administrator logged in.
    Private Shared Function Open(ByVal bill As String) As tech
        ' Uses the application's default form instances, so the same mdiform and tech objects live
        ' on across calls and across tests.
        Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
        If Not m.Visible Then m.Show()
        ' Logs in as administrator by putting that login's ID into the shared TechID.
        mdiform.TechID = CStr(Scalar("SELECT ID FROM scanning.login WHERE USER='admin';"))
        ' Features and AutoCBC are reset on every open, so a value changed by an earlier test,
        ' such as AutoCBC "yes", does not carry over.
        m.Features = "3"
        m.AutoCBC = "no"
        Dim t As tech = jalmeTo.My.MyProject.Forms.tech
        t.Show()
        ' Assigning the sample number is what loads the bill. Tests later switch bills by
        ' assigning this text alone.
        t.TxtSid.Text = bill
        Return t
    End Function

    Private Shared Function Row(ByVal t As tech, ByVal testName As String) As DataGridViewRow
        ' Column 1 holds the test name. First throws when no row matches, which fails the test.
        Return t.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = testName)
    End Function

    ' The pages that print draws of doc.
    Private Shared Function Pages(ByVal doc As PrintDocument, ByVal print As Action) As Integer
        ' Counts the PrintPage events raised while print runs, one per page drawn; a two-page
        ' report gives 2.
        Dim n As Integer
        Dim count As PrintPageEventHandler = Sub(s, e) n += 1
        AddHandler doc.PrintPage, count
        Try
            print()
        Finally
            ' Removed in Finally so later prints of the same document are not counted by this
            ' handler.
            RemoveHandler doc.PrintPage, count
        End Try
        Return n
    End Function

    Private Shared Function Png() As Byte()
        ' A small solid-colour PNG, used as header, footer and signature so the print test has
        ' images to draw.
        Using bmp As New Bitmap(60, 20), ms As New IO.MemoryStream()
            Graphics.FromImage(bmp).Clear(Color.SteelBlue)
            bmp.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub Open_BySampleNumber_FillsTestsPatientAndButtons()
        License()
        ' Created just before the second bill, so Previous from the second bill lands on this one.
        Dim first As String = NewBill("OPEN FIRST", "6", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|14.0")
        ' The G1 row acts as a group header; the test expects it first, followed by the two tests.
        Dim bill As String = NewBill("OPEN SECOND", "2", "G1|CBC|HAEMATOLOGY|||", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|", "5|Fasting Blood Sugar|BIOCHEMISTRY|mg/dL|70 - 110|")
        Run(Sub()
                Dim t As tech = Open(bill)
                Assert.Equal(3, t.DGW1.Rows.Count)
                ' The group row gets its own back colour.
                Assert.Equal(Color.DarkSeaGreen, t.DGW1.Rows(0).DefaultCellStyle.BackColor)
                Dim r As DataGridViewRow = t.DGW1.Rows(1)
                ' Columns checked: 1 name, 4 unit, 5 range, 6 section, 9 test ID.
                Assert.Equal({"Haemoglobin", "g/dL", "13.0 - 17.0", "HAEMATOLOGY", "1"}, {r.Cells(1).Value, r.Cells(4).Value, r.Cells(5).Value, r.Cells(6).Value, r.Cells(9).Value})
                Assert.Equal("Mr. OPEN SECOND", t.lblName.Text)
                Assert.True(t.BtnApprove.Enabled)
                Assert.False(t.BtnEmail.Enabled)
                ' Previous loads the preceding bill, with its patient, value and button states.
                t.BtnPre.PerformClick()
                Assert.Equal(first, t.TxtSid.Text)
                Assert.Equal("Mr. OPEN FIRST", t.lblName.Text)
                Assert.Equal("14.0", t.DGW1.Rows(0).Cells(2).Value)
                Assert.True(t.BtnEmail.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub EnterValues_DefaultList_MoveRow_Calculate_History()
        License()
        ' This earlier bill for the same patient supplies the history value 14.2 checked at the
        ' end.
        NewBill("ENTER PATIENT", "6", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|14.2")
        ' An empty name puts this bill on the same patient. The cholesterol, HDL and triglyceride
        ' values 200, 50 and 150 feed Calculate.
        Dim bill As String = NewBill("", "0", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|",
            "417|Total Cholesterol|BIOCHEMISTRY|mg/dL||200", "238|HDL Cholesterol|BIOCHEMISTRY|mg/dL||50",
            "428|Triglycerides|BIOCHEMISTRY|mg/dL||150", "268|LDL Cholesterol|BIOCHEMISTRY|mg/dL||",
            "459|VLDL Cholesterol|BIOCHEMISTRY|mg/dL||", "138|Total/HDL Ratio|BIOCHEMISTRY|||",
            "7|Urine Sugar|URINE ANALYSIS||Nil|")
        Run(Sub()
                Dim t As tech = Open(bill)
                ' The blank urine sugar took its default; the list offers the test's other values.
                Dim urine As DataGridViewRow = Row(t, "Urine Sugar")
                Assert.Equal("Nil", urine.Cells(2).Value)
                t.DGW1.CurrentCell = urine.Cells(2)
                ' Assigning CurrentCell does not raise CellContentClick, so the private handler is
                ' invoked through reflection with the value cell's coordinates.
                t.GetType().GetMethod("DGW1_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {t.DGW1, New DataGridViewCellEventArgs(2, urine.Index)})
                Assert.True(t.ComboBox1.Visible)
                Assert.Equal({"Nil", "Trace"}, t.ComboBox1.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray())
                t.ComboBox1.SelectedIndex = 1
                ' Selecting an item writes it into the current value cell.
                Assert.Equal("Trace", urine.Cells(2).Value)
                ' Move Up takes the row one place up.
                t.BtnUp.PerformClick()
                ' Urine Sugar starts as the eighth row, index 7, and moves to index 6.
                Assert.Equal("Urine Sugar", t.DGW1.Rows(6).Cells(1).Value)
                ' Calculate fills the derived lipid values.
                t.BtnCalc.PerformClick()
                ' Worked through: VLDL = 150 / 5 = 30.0, LDL = 200 - 50 - 30 = 120.0, and ratio =
                ' 200 / 50 = 4.0, each with one decimal.
                Assert.Equal("120.0", Row(t, "LDL Cholesterol").Cells(2).Value)
                Assert.Equal("30.0", Row(t, "VLDL Cholesterol").Cells(2).Value)
                Assert.Equal("4.0", Row(t, "Total/HDL Ratio").Cells(2).Value)
                ' The patient's earlier value pops up on the value cell.
                t.DGW1.CurrentCell = Row(t, "Haemoglobin").Cells(2)
                Assert.True(t.LstHistory.Visible)
                Assert.EndsWith("Value = 14.2", CStr(t.LstHistory.Items(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub Save_FlagsOutOfRange_WritesTestsBillAndDate()
        License()
        Dim bill As String = NewBill("SAVE PATIENT", "0", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|", "5|Fasting Blood Sugar|BIOCHEMISTRY|mg/dL|70 - 110|")
        Run(Sub()
                Dim t As tech = Open(bill)
                ' Column 2 takes the value and column 8 the comment.
                t.DGW1.Rows(0).Cells(2).Value = "9.5"
                t.DGW1.Rows(1).Cells(2).Value = "90"
                t.DGW1.Rows(1).Cells(8).Value = "Fasting 12 hours"
                ' Cleared so only the messages Save produces are checked.
                ClearMessages()
                t.BtnSave.PerformClick()
                ' 9.5 lies below the range 13.0 - 17.0.
                Assert.Contains(Messages, Function(m) m.Contains("Haemoglobin = 9.5 is Very Low"))
                Assert.True(t.btnPrint.Enabled)
            End Sub)
        ' Checked after Run returns, against the database: the bill's status, its report date, and
        ' each test's value, flag and comment.
        Assert.Equal("2", Scalar("SELECT Status FROM scanning.Bill WHERE BillNo=@p0;", bill))
        Assert.False(IsDBNull(Scalar("SELECT ReportDate FROM scanning.Bill WHERE BillNo=@p0;", bill)))
        Dim tests As DataTable = Table("SELECT TestName, Value, Flag, Comments FROM scanning.Tests WHERE BillNo=@p0 ORDER BY ID;", bill)
        ' The out-of-range value is stored with flag "Bold". 90 lies inside 70 - 110 and gets an
        ' empty flag.
        Assert.Equal({"9.5", "Bold", "90", "", "Fasting 12 hours"}, {tests.Rows(0)("Value"), tests.Rows(0)("Flag"), tests.Rows(1)("Value"), tests.Rows(1)("Flag"), tests.Rows(1)("Comments")})
    End Sub

    <Fact>
    Public Sub Save_StopsWhenTheDifferentialIsNot100AndTheUserSaysNo()
        License()
        ' The differential sums to 60 + 20 + 5 + 3 + 2 = 90. Changing neutrophils to 50 makes it
        ' 80, the total the message shows.
        Dim bill As String = NewBill("DIFF PATIENT", "0", "0|DIFFERENTIAL COUNT|HAEMATOLOGY|||", "3|Neutrophils|HAEMATOLOGY|%||60",
            "4|Lymphocytes|HAEMATOLOGY|%||20", "8|Eosinophils|HAEMATOLOGY|%||5", "9|Monocytes|HAEMATOLOGY|%||3", "10|Basophils|HAEMATOLOGY|%||2")
        Run(Sub()
                Dim t As tech = Open(bill)
                t.DGW1.Rows(1).Cells(2).Value = "50"
                ClearMessages()
                ' Answer is set back to Yes in Finally so a failure here cannot leave later
                ' prompts answered No.
                Answer = DialogResult.No
                Try
                    t.BtnSave.PerformClick()
                Finally
                    Answer = DialogResult.Yes
                End Try
                Assert.Contains(Messages, Function(m) m.Contains("The total is - 80"))
            End Sub)
        ' Answering No saves nothing: the status stays "0" and neutrophils keep 60.
        Assert.Equal("0", Scalar("SELECT Status FROM scanning.Bill WHERE BillNo=@p0;", bill))
        Assert.Equal("60", Scalar("SELECT Value FROM scanning.Tests WHERE BillNo=@p0 AND TestID='3';", bill))
        ' Two differentials of 100 each are saved without the question.
        Dim block() As String = {"0|DIFFERENTIAL COUNT|HAEMATOLOGY|||", "3|Neutrophils|HAEMATOLOGY|%||60", "4|Lymphocytes|HAEMATOLOGY|%||30",
            "8|Eosinophils|HAEMATOLOGY|%||5", "9|Monocytes|HAEMATOLOGY|%||3", "10|Basophils|HAEMATOLOGY|%||2"}
        ' Each block sums to 60 + 30 + 5 + 3 + 2 = 100. No question is expected, so each
        ' differential is totalled on its own rather than both together as 200.
        Dim two As String = NewBill("", "0", block.Concat(block).ToArray())
        Run(Sub()
                Dim t As tech = Open(two)
                ClearMessages()
                t.BtnSave.PerformClick()
                Assert.DoesNotContain(Messages, Function(m) m.Contains("The total is"))
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadStatus_SetsTheButtonsByTheBillStatus()
        License()
        ' Three bills on statuses "3", "6" and "9", each with one filled value.
        Dim saved As String = NewBill("STATUS THREE", "3", "1|Haemoglobin|HAEMATOLOGY|g/dL||14")
        Dim approved As String = NewBill("STATUS SIX", "6", "1|Haemoglobin|HAEMATOLOGY|g/dL||14")
        Dim online As String = NewBill("STATUS NINE", "9", "1|Haemoglobin|HAEMATOLOGY|g/dL||14")
        Run(Sub()
                Dim t As tech = Open(saved)
                Assert.Equal({False, True, False, False}, {t.BtnApprove.Enabled, t.btnPrint.Enabled, t.BtnEmail.Enabled, t.btnSmsLink.Enabled})
                t.TxtSid.Text = approved
                ' Assigning only the sample number reloads the bill and resets the buttons for its
                ' status.
                Assert.Equal({False, True, True, True, False}, {t.BtnApprove.Enabled, t.BtnEmail.Enabled, t.BtnSms.Enabled, t.Button1.Enabled, t.btnSmsLink.Enabled})
                t.TxtSid.Text = online
                Assert.Equal({False, True, True, True}, {t.BtnApprove.Enabled, t.BtnEmail.Enabled, t.btnSmsLink.Enabled, t.BtnOnline.Enabled})
            End Sub)
    End Sub

    <Fact>
    Public Sub Save_PrintAllThisPageAndTheEnvelope_ThenApprove()
        License()
        ' The same image serves as header and footer. Both are set back to NULL in Finally.
        Exec("UPDATE scanning.Client SET Header=@p0, Footer=@p0;", Png())
        Exec("UPDATE scanning.login SET Signature=@p0 WHERE USER='admin';", Png())
        Dim bill As String = NewBill("PRINT PATIENT", "2", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|14.0",
            "5|Fasting Blood Sugar|BIOCHEMISTRY|mg/dL|70 - 110|90", "7|Urine Sugar|URINE ANALYSIS||Nil|Nil")
        ' The NewPage flag on fasting blood sugar makes it start the second page.
        Exec("UPDATE scanning.Tests SET Flag='NewPage' WHERE BillNo=@p0 AND TestID='5';", bill)
        ' Declared outside the Run calls so later steps reuse the same form.
        Dim t As tech = Nothing
        Try
            Run(Sub()
                    t = Open(bill)
                    ' Save opens the preview with the print buttons.
                    t.BtnSave.PerformClick()
                    Assert.True(t.Panel1.Visible)
                    Assert.Equal("PDF", t.PrintDocument1.PrinterSettings.PrinterName)
                End Sub)
            ' The preview is drawn; the report printed from it reaches the printer, and the preview is drawn again.
            ClearMessages()
            ' Drawing the preview must not raise messages; Messages is checked empty after
            ' printing.
            Run(Sub() t.PrintPreviewControl1.Refresh())
            ' One second back allows for clock granularity. Printed looks only at output after
            ' this time.
            Dim since As Date = Now.AddSeconds(-1)
            ' Print all: two pages, the flagged test starting the second.
            Assert.Equal(2, Run(Function() Pages(t.PrintDocument1, Sub() t.Button3.PerformClick())))
            Run(Sub() t.PrintPreviewControl1.Refresh())
            Assert.Equal("Page 1 of 2 Pages", Run(Function() t.lblPages.Text))
            Assert.NotNull(Printed(since, "Mr. PRINT PATIENT", "Haemoglobin", "14.0", "g/dL", "13.0 - 17.0"))
            ' Print this page: the second page alone.
            since = Now.AddSeconds(-1)
            ' Moves the preview to its second page, which Button2 then prints alone.
            Run(Sub() t.Button5.PerformClick())
            Assert.Equal(1, Run(Function() Pages(t.PrintDocument1, Sub() t.Button2.PerformClick())))
            Run(Sub() t.PrintPreviewControl1.Refresh())
            Assert.NotNull(Printed(since, "Mr. PRINT PATIENT", "Fasting Blood Sugar", "90", "mg/dL", "70 - 110"))
            Assert.Empty(Messages)
            Run(Sub()
                    ' The envelope uses the second document and draws one page. Approve then moves
                    ' the bill to status "3".
                    Assert.Equal(1, Pages(t.PrintDocument2, Sub() t.PrnEnvelop.PerformClick()))
                    t.BtnApprove.PerformClick()
                End Sub)
        Finally
            ' Only header and footer are reset here.
            Exec("UPDATE scanning.Client SET Header=NULL, Footer=NULL;")
        End Try
        Assert.Equal("3", Scalar("SELECT Status FROM scanning.Bill WHERE BillNo=@p0;", bill))
    End Sub

    <Fact>
    Public Sub ViewReport_ThenAnotherBillsValueSaved_DrawsThePreviewAnew()
        License()
        Dim first As String = NewBill("VIEW FIRST", "3", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|13.2", "5|Fasting Blood Sugar|BIOCHEMISTRY|mg/dL|70 - 110|90")
        Exec("UPDATE scanning.Tests SET Flag='NewPage' WHERE BillNo=@p0 AND TestID='5';", first)
        Dim second As String = NewBill("VIEW SECOND", "3", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|13.2")
        ' Opened once; every later step runs against this form.
        Dim t As tech = Run(Function() Open(first))
        ' The pages the preview draws while view runs and the window is painted after it.
        Dim drawn As Func(Of Action, Integer) = Function(view) Pages(t.PrintDocument1, Sub()
                                                                                         Run(view)
                                                                                         Pump()
                                                                                         Run(Sub() t.PrintPreviewControl1.Refresh())
                                                                                     End Sub)
        ' The first bill's preview draws two pages because of the NewPage flag.
        Assert.Equal(2, drawn(Sub() t.btnPrint.PerformClick()))
        ' Save ends in VIEW REPORT: the preview draws the second bill, one page, not the first one's two again.
        Assert.Equal(1, drawn(Sub()
                                  ' Switching bills, editing and saving should redraw the preview
                                  ' for the second bill.
                                  t.TxtSid.Text = second
                                  t.DGW1.Rows(0).Cells(2).Value = "13.4"
                                  t.BtnSave.PerformClick()
                              End Sub))
        Assert.Equal("Page 1 of 1 Pages", Run(Function() t.lblPages.Text))
        ' The edited value reached the database.
        Assert.Equal("13.4", Scalar("SELECT Value FROM scanning.Tests WHERE BillNo=@p0;", second))
    End Sub

    <Fact>
    Public Sub Pdf_ExportedAndEmailedToPatientAndDoctor_ArrivesWithTheAttachment()
        License()
        Dim bill As String = NewBill("MAIL PATIENT", "6", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|14.0")
        ' The desktop folder may not exist on a test machine, so it is created first.
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        IO.Directory.CreateDirectory(desktop)
        ' Expected export name: title and name, an underscore, the bill number, then .pdf.
        Dim pdf As String = IO.Path.Combine(desktop, "Mr. MAIL PATIENT_" & bill & ".pdf")
        ' Cleared so exactly the two mails sent here are counted.
        Sink.Clear()
        Run(Sub()
                Dim t As tech = Open(bill)
                ' Print opens the preview. Button7 exports the PDF, and the two e-mail buttons
                ' send to the patient and to the doctor.
                t.btnPrint.PerformClick()
                t.Button7.PerformClick()
                t.BtnEmail.PerformClick()
                t.btnDrEmail.PerformClick()
            End Sub)
        Assert.StartsWith("%PDF", IO.File.ReadAllText(pdf))
        ' The exported PDF must contain an image object.
        Assert.Contains("/Image", IO.File.ReadAllText(pdf))
        ' Deleted so a later run cannot pass on a stale file.
        IO.File.Delete(pdf)
        Dim mails As List(Of String) = Sink.Files("mail-*.eml")
        Assert.Equal(2, mails.Count)
        Assert.Contains(mails, Function(m) m.Contains("To: patient@example.test"))
        Assert.Contains(mails, Function(m) m.Contains("To: anil@clinic.example"))
        For Each mail As String In mails
            ' Each mail carries the attachment name built from the patient name and the bill
            ' number.
            Assert.Contains("MAIL PATIENT_Report_" & bill, mail)
            ' The attachment: base64 of "%PDF-".
            Assert.Contains("JVBERi0", mail)
        Next
    End Sub

    <Fact>
    Public Sub Sms_AlertIsSentToTheGatewayAndAnswered()
        License()
        ' The ampersand in the name tests that the message text is encoded.
        Dim bill As String = NewBill("SMS & PATIENT", "6", "1|Haemoglobin|HAEMATOLOGY|g/dL|13.0 - 17.0|14.0")
        Sink.Clear()
        Run(Sub()
                Dim t As tech = Open(bill)
                t.btnPrint.PerformClick()
                ClearMessages()
                t.BtnSms.PerformClick()
                Assert.Empty(Messages)
            End Sub)
        ' Exactly one SMS request reaches the sink.
        Dim sms As List(Of String) = Sink.Files("sms-*.txt")
        Assert.Single(sms)
        ' The sink's file is expected to hold the request both in readable form and as sent.
        Assert.Contains("user=jalmeto&password=smspass&mobile=9000000001&text=Dear Mr SMS & PATIENT, Your Test Report is ready.", sms(0))
        ' The ampersand of the name is sent encoded, as part of the text.
        Assert.Contains("text=Dear%20Mr%20SMS%20%26%20PATIENT", sms(0))
        Assert.Contains("&senderid=JALMET", sms(0))
    End Sub

    <Fact>
    Public Sub Cbc_FillsBlankCellsFromTheAnalyser_OrSavesThePickedOrderIntoTheBill()
        License()
        Dim bill As String = NewBill("CBC PATIENT", "0", "G1|CBC|HAEMATOLOGY|||", "1|Haemoglobin|HAEMATOLOGY|g/dL||", "2|Total W.B.C Count|HAEMATOLOGY|cells/cumm||7000")
        ' LAST_INSERT_ID ties both analyser rows to the sample just inserted for this bill. The
        ' codes carry a trailing space.
        Exec("INSERT INTO sysmex.sample (SID) VALUES (@p0);", bill)
        Exec("INSERT INTO sysmex.tests (SID, TestName, TestCode, Value) VALUES (LAST_INSERT_ID(), 'HGB', 'HGB ', '14.1'), (LAST_INSERT_ID(), 'WBC', 'WBC ', '8000');")
        Dim other As String = NewBill("CBC ORDER", "0", "G1|CBC|HAEMATOLOGY|||")
        ' A sample with an empty SID is an unassigned analyser order.
        Exec("INSERT INTO sysmex.sample (SID) VALUES ('');")
        Dim order As String = CStr(Scalar("SELECT MAX(ID) FROM sysmex.sample;"))
        ' The analyser codes end in %.
        Exec("INSERT INTO sysmex.tests (SID, TestName, TestCode, Value) VALUES (@p0, 'Lymphocytes', 'LYM%', '30'), (@p0, 'Mixed', 'MXD%', '10'), (@p0, 'Neutrophils', 'NEUT%', '60');", order)
        Run(Sub()
                Dim t As tech = Open(bill)
                t.BtnCBC.PerformClick()
                ' The blank haemoglobin cell takes 14.1 from the analyser. The white cell count
                ' keeps 7000 rather than 8000, because only blank cells are filled.
                Assert.Equal("14.1", Row(t, "Haemoglobin").Cells(2).Value)
                Assert.Equal("7000", Row(t, "Total W.B.C Count").Cells(2).Value)
                ' With AutoCBC the analyser order is picked in FrmCBC and saved into the bill.
                t.TxtSid.Text = other
                ' Set on the default instance. Open puts it back to "no" for later tests.
                jalmeTo.My.MyProject.Forms.mdiform.AutoCBC = "yes"
                t.BtnCBC.PerformClick()
                Dim cbc As FrmCBC = jalmeTo.My.MyProject.Forms.FrmCBC
                Assert.Equal(other, cbc.TxtBill.Text)
                Assert.Contains(order, cbc.cboOrder.Items.Cast(Of Object).Select(Function(i) CStr(i)))
                cbc.cboOrder.Text = order
                ' Choosing the order loads its three analyser rows.
                Assert.Equal(3, cbc.DGW1.Rows.Count)
                ClearMessages()
                cbc.BtnSave.PerformClick()
                Assert.Contains("CBC Values Saved", Messages)
                ' The rows remain after saving.
                Assert.Equal(3, cbc.DGW1.Rows.Count)
                Assert.True(t.BtnApprove.Enabled)
                ' A sample with no MXD% row is saved as it stands.
                cbc.TxtBill.Text = bill
                cbc.BtnSave.PerformClick()
            End Sub)
        ' Database checks: the first sample's HGB value is unchanged, the order now carries the
        ' other bill's number, and that bill's status is "2".
        Assert.Equal("14.1", Scalar("SELECT t.Value FROM sysmex.tests t JOIN sysmex.sample s ON t.SID=s.ID WHERE s.SID=@p0 AND t.TestCode='HGB ';", bill))
        Assert.Equal(other, Scalar("SELECT SID FROM sysmex.sample WHERE ID=@p0;", order))
        Assert.Equal("2", Scalar("SELECT Status FROM scanning.Bill WHERE BillNo=@p0;", other))
    End Sub

    <Fact>
    Public Sub History_OpensWithThePatientsEarlierValues()
        License()
        NewBill("HISTORY PATIENT", "6", "1|Haemoglobin|HAEMATOLOGY|g/dL||13.9")
        ' Empty name: this bill shares the patient of the approved bill above, whose 13.9 should
        ' appear in history.
        Dim bill As String = NewBill("", "2", "1|Haemoglobin|HAEMATOLOGY|g/dL||")
        Dim cid As String = CStr(Scalar("SELECT cID FROM scanning.Bill WHERE BillNo=@p0;", bill))
        Run(Sub()
                Dim t As tech = Open(bill)
                t.btnHistory.PerformClick()
                Dim h As frmHistory = jalmeTo.My.MyProject.Forms.frmHistory
                ' The history form is loaded for the bill's customer ID.
                Assert.Equal(cid, h.LblCid.Text)
                ' And evaluates both sides; either way only a row with both name and value
                ' matching satisfies the check.
                Assert.Contains(h.DGW1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(1).Value) = "Haemoglobin" And CStr(r.Cells(2).Value) = "13.9")
            End Sub)
    End Sub
End Class
