Imports System.Reflection

' The main window (mdiform): start, licence, login, day list, menus, close with backup, web connections,
' and the CBC analyser link.
Public Class MainWindowTests
    ''' <summary>
    ''' Reaches private and public instance members alike, for Raise, Field and the tests' own
    ''' reflection on the program's forms.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ' The main window as the program has it, shown (mdiform_Load run) and able to log in.
    Private Shared Function Main() As mdiform
        ' This is the program's default mdiform instance, so every test works on the same window
        ' and its state carries over until the window is disposed.
        Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
        ' Show runs mdiform_Load only when the window is not yet visible; a window already shown
        ' is reused as it stands.
        If Not m.Visible Then m.Show()
        ' A licence panel still up, or a disabled BtnGo, means the start check ran before a valid
        ' Client row existed; ExtendLicense is called so that login can go ahead.
        If m.LicPanel.Visible Or Not m.BtnGo.Enabled Then m.ExtendLicense()
        Return m
    End Function

    Private Shared Sub LogIn(ByVal m As mdiform, ByVal user As String, ByVal password As String)
        ' Tries is zeroed because refused logins from earlier tests stay on the shared window.
        m.Tries = 0
        m.UserName.Text = user
        m.Password.Text = password
        m.BtnGo.PerformClick()
    End Sub

    ' Calls a handler or method the program keeps private, as its event would.
    Private Shared Sub Raise(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        ' The target itself is passed as sender, matching the (sender, e) signature of the
        ' handlers called this way. A misspelt name makes GetMethod return Nothing, and the call
        ' then throws NullReferenceException.
        target.GetType().GetMethod(name, Flags).Invoke(target, New Object() {target, e})
    End Sub

    Private Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        ' Reads an instance field by name, private ones included; as with Raise, a name that does
        ' not exist ends in a NullReferenceException.
        Return target.GetType().GetField(name, Flags).GetValue(target)
    End Function

    Private Shared Function AppSettings() As Configuration.ApplicationSettingsBase
        ' My.MySettings is found through the program's own assembly and its shared Default
        ' property, so this is the settings object the program itself reads; indexing it by name
        ' gets or sets one setting.
        Return CType(GetType(mdiform).Assembly.GetType("jalmeTo.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
    End Function

    ' A bill of today for a new patient; returns the bill number.
    Private Shared Function NewBill(ByVal name As String, ByVal status As String, Optional ByVal doctor As String = "", Optional ByVal location As String = "") As String
        ' The bill takes the newest customer through MAX(CID), so the customer must be inserted
        ' first and nothing else may insert customers in between.
        Exec("INSERT INTO scanning.Customer (NAME, AGE, Location) VALUES (@p0, 30, @p1);", name, location)
        Exec("INSERT INTO scanning.Bill (cID, Doctor, Amount, Status) VALUES ((SELECT MAX(CID) FROM scanning.Customer), @p0, 100, @p1);", doctor, status)
        ' The new bill number is read back as the largest BillNo, which holds only while no other
        ' bill is inserted between the two statements.
        Return CStr(Scalar("SELECT MAX(BillNo) FROM scanning.Bill;"))
    End Function

    Private Shared Function DayRow(ByVal m As mdiform, ByVal name As String) As DataGridViewRow
        ' Column 0 of DGW1 holds the bill number and column 1 the patient name. Nothing comes back
        ' when no row has the name, which is how a bill left out of the list is checked.
        Return m.DGW1.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells(1).Value) = name)
    End Function

    Private Shared Function LogCount(ByVal user As String, ByVal code As Integer) As Integer
        ' ActivityLog rows from earlier tests stay in the table, so tests take a count before
        ' acting and compare it with the count afterwards.
        Return CInt(Scalar("SELECT COUNT(*) FROM scanning.ActivityLog WHERE `User`=@p0 AND `Code`=@p1;", user, code))
    End Function

    <Fact>
    Public Sub Start_ReadsTheIniAndListsTheDaysBills()
        ' The licence row is made valid before Main, so the window's start check finds login
        ' usable.
        License()
        ' Bills with Status 1, 2 and -1 are expected to give a green row, a red row and no row at
        ' all.
        Dim paid As String = NewBill("START GREEN", "1")
        NewBill("START RED", "2")
        NewBill("START CANCELLED", "-1")
        Run(Sub()
                Dim m As mdiform = Main()
                ' The calendar is set to today, the date the new bills belong to, before the list
                ' is read.
                m.Calendar1.SetDate(Today)
                m.LoadSettings()
                Assert.Equal("127.0.0.1", m.IPAddress)
                Assert.Equal("3307", m.MySQLPort)
                Assert.Equal(paid, CStr(DayRow(m, "START GREEN").Cells(0).Value))
                Assert.Equal(Color.Green, DayRow(m, "START GREEN").DefaultCellStyle.ForeColor)
                Assert.Equal(Color.Red, DayRow(m, "START RED").DefaultCellStyle.ForeColor)
                Assert.Null(DayRow(m, "START CANCELLED"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Ini_WrittenValuesAreReadBackByLoadSettings()
        Dim tmp As String = IO.Path.GetTempFileName()
        ' GetTempFileName creates the file, so it is deleted at once; this leaves a free path, and
        ' the first writeIni has to create the file itself.
        IO.File.Delete(tmp)
        Run(Sub()
                Dim m As mdiform = Main()
                ' The first run writes a new file; a second write replaces the key.
                m.writeIni(tmp, "ServerDetails", "IPAddress", "first")
                m.writeIni(tmp, "ServerDetails", "MySQLPort", "3399")
                m.writeIni(tmp, "CBCSettings", "ListenCBC", "no")
                m.writeIni(tmp, "ServerDetails", "IPAddress", "second")
                Assert.Equal("second", m.ReadIni(tmp, "ServerDetails", "IPAddress", "x"))
                Assert.Equal("3399", m.ReadIni(tmp, "ServerDetails", "MySQLPort", "x"))
                Assert.Equal("no", m.ReadIni(tmp, "CBCSettings", "ListenCBC", "x"))
                ' The key exists only under ServerDetails, so asking for it under CBCSettings must
                ' give the default "x".
                Assert.Equal("x", m.ReadIni(tmp, "CBCSettings", "IPAddress", "x"))
                ' This write goes to the program's own ini; the Finally puts "no" back and
                ' reloads, because later tests share the window.
                m.writeIni(m.iniFile, "CBCSettings", "ListenCBC", "yes")
                Try
                    m.LoadSettings()
                    Assert.Equal("yes", m.ListenCBC)
                    Assert.True(m.CBCLISTENToolStripMenuItem.Checked)
                    ' The port still comes from the harness's file, so the write above changed
                    ' only the one key.
                    Assert.Equal("3307", m.MySQLPort)
                Finally
                    m.writeIni(m.iniFile, "CBCSettings", "ListenCBC", "no")
                    m.LoadSettings()
                End Try
            End Sub)
        IO.File.Delete(tmp)
    End Sub

    <Fact>
    Public Sub DlgDB_OkSetsTheServerAndPort()
        ' The handler runs on the UI thread while ShowDialog waits. It must close DlgDB through
        ' OK_Button; otherwise ShowDialog below never returns.
        OnModal = Sub(f)
                      If TypeOf f Is DlgDB Then
                          CType(f, DlgDB).TxtPort.Text = "3399"
                          CType(f, DlgDB).OK_Button.PerformClick()
                      End If
                  End Sub
        Try
            Run(Sub()
                    Dim m As mdiform = Main()
                    Try
                        ' The IP is put into the default DlgDB instance before ShowDialog, so the
                        ' dialog opens with it, and only the port is typed from inside the dialog.
                        jalmeTo.My.MyProject.Forms.DlgDB.TxtIP.Text = "db.lab.example"
                        jalmeTo.My.MyProject.Forms.DlgDB.ShowDialog()
                        Assert.Equal("db.lab.example", m.IPAddress)
                        Assert.Equal("3399", m.MySQLPort)
                    Finally
                        m.IPAddress = "127.0.0.1" : m.MySQLPort = "3307"
                    End Try
                End Sub)
        Finally
            ' OnModal is cleared even when an assert fails; otherwise later tests' dialogs would
            ' be handled by this one.
            OnModal = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub Licence_PanelCoversTheLoginUntilTheClientRowIsValid()
        ' The Client row is made expired before the window runs its start checks again.
        Exec("UPDATE scanning.Client SET `Validity`='2020-01-01', `Expired`=1, `Reminder`=0;")
        Try
            Run(Sub()
                    Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
                    ' On a window already shown, Timer1_Tick and then mdiform_Load are raised so
                    ' that it goes through its start checks again; a window not yet shown gets
                    ' them from Show.
                    If m.Visible Then Raise(m, "Timer1_Tick", EventArgs.Empty) : Raise(m, "mdiform_Load", EventArgs.Empty) Else m.Show()
                    Assert.True(m.LicPanel.Visible)
                    Assert.False(m.BtnGo.Enabled)
                    Raise(m, "Label5_Click", EventArgs.Empty)
                    ClearMessages()
                    ' Continue is clicked while the row is still expired, so the panel must stay
                    ' and a message must say why.
                    m.btnContinue.PerformClick()
                    Assert.Contains("No valid License", LastMessage())
                    Assert.True(m.LicPanel.Visible)
                    Assert.False(m.BtnGo.Enabled)
                    ' Once a valid row is in place, the same button lifts the panel and enables
                    ' BtnGo.
                    License()
                    m.btnContinue.PerformClick()
                    Assert.False(m.LicPanel.Visible)
                    Assert.True(m.BtnGo.Enabled)
                End Sub)
        Finally
            ' The licence is restored in Finally, so a failed assert does not leave later tests
            ' with an expired row.
            License()
        End Try
    End Sub

    <Fact>
    Public Sub Licence_ValidityPassedOnItsFirstStartCantLogIn()
        ' Validity lies two days back while Expired is still 0, so the window has to find the
        ' passed date by itself.
        Exec("UPDATE scanning.Client SET `Validity`=@p0, `Expired`=0, `Reminder`=30;", Format(Today.AddDays(-2), "yyyy-MM-dd"))
        Try
            Run(Sub()
                    Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
                    If m.Visible Then Raise(m, "Timer1_Tick", EventArgs.Empty) : Raise(m, "mdiform_Load", EventArgs.Empty) Else m.Show()
                    Assert.True(m.LicPanel.Visible)
                    Assert.False(m.BtnGo.Enabled)
                    Dim logins As Integer = LogCount("admin", 52)
                    m.UserName.Text = "admin"
                    m.Password.Text = "admin"
                    ' Enter is sent to the password box's KeyDown handler with the box as sender.
                    ' The count of code 52 rows for admin must not grow, since no login may happen
                    ' while the panel is up.
                    m.GetType().GetMethod("Password_KeyDown", Flags).Invoke(m, {m.Password, New KeyEventArgs(Keys.Enter)})
                    Assert.Equal(logins, LogCount("admin", 52))
                End Sub)
            ' This is read after Run returns: the start check must also have written Expired=1
            ' into the Client row.
            Assert.Equal("1", CStr(Scalar("SELECT Expired FROM scanning.Client;")))
        Finally
            License()
        End Try
    End Sub

    <Fact>
    Public Sub Licence_NearItsEndTellsTheDaysLeft()
        Dim days As String = ""
        OnModal = Sub(f)
                      ' Every modal is closed with OK; the licence dialog's label text is kept to
                      ' compare with the days left.
                      If TypeOf f Is dlgLicense Then days = CType(f, dlgLicense).lblLic.Text
                      f.DialogResult = DialogResult.OK
                  End Sub
        ' Validity is five days ahead with Reminder 30, a date the start check should treat as
        ' near the end, so it opens dlgLicense.
        Exec("UPDATE scanning.Client SET `Validity`=@p0, `Expired`=0, `Reminder`=30;", Format(Today.AddDays(5), "yyyy-MM-dd"))
        Try
            Run(Sub()
                    Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
                    If m.Visible Then Raise(m, "Timer1_Tick", EventArgs.Empty) : Raise(m, "mdiform_Load", EventArgs.Empty) Else m.Show()
                    ' The days left count whole days from now to the Validity date, as DateDiff does.
                    Assert.Equal(CStr(DateDiff(DateInterval.Day, Now, Today.AddDays(5))), days)
                    Assert.True(m.ExtendLicense1.Visible)
                    ClearMessages()
                    ' The click must end in a "valid till" message and leave login enabled.
                    m.ExtendLicense1.PerformClick()
                    Assert.Contains("valid till", LastMessage())
                    Assert.True(m.BtnGo.Enabled)
                End Sub)
        Finally
            OnModal = Nothing
            License()
        End Try
    End Sub

    <Fact>
    Public Sub Login_ByRoleSetsTheMenusLocksAndIsLogged()
        License()
        Exec("DELETE FROM scanning.login WHERE `USER`='techrole';")
        ' The user is recreated with mode T on each run, so the role checks below always meet the
        ' same row.
        Exec("INSERT INTO scanning.login (`USER`, `PASSWORD`, `MODE`, `USERNAME`) VALUES ('techrole', 'tpass', 'T', 'Role Tech');")
        ' Lock Screen is offered from licence level 2 on.
        Exec("UPDATE scanning.Client SET `Features`='3';")
        Try
            Run(Sub()
                Dim m As mdiform = Main()
                m.LoadSettings()
                LogIn(m, "techrole", "tpass")
                Assert.False(m.LoginPanel.Visible)
                Assert.Equal(3, m.Status)
                Assert.False(m.Settings.Enabled)
                Assert.False(m.UserAdmin.Enabled)
                ' Timer1_Tick brings the login panel back, so the admin can log in next on the
                ' same window.
                Raise(m, "Timer1_Tick", EventArgs.Empty)
                Assert.True(m.LoginPanel.Visible)
                LogIn(m, "admin", "admin")
                Assert.Equal(1, m.Status)
                Assert.True(m.Settings.Enabled)
                Assert.True(m.UserAdmin.Enabled)
                m.LockScreen1.PerformClick()
                Assert.True(m.LoginPanel.Visible)
            End Sub)
        Finally
            ' Features goes back to 1 whether or not the asserts pass.
            Exec("UPDATE scanning.Client SET `Features`='1';")
        End Try
        ' These are counted after Run. There must be exactly one code 52 row for techrole; for
        ' admin, at least one code 53 row is required, because earlier tests may already have
        ' logged that code for admin.
        Assert.Equal(1, LogCount("techrole", 52))
        Assert.True(LogCount("admin", 53) >= 1)
    End Sub

    <Fact>
    Public Sub Login_WrongPasswordIsRefusedAndLogged()
        License()
        Dim before As Integer = LogCount("admin", 54)
        Run(Sub()
                Dim m As mdiform = Main()
                ' The tick puts the login panel up first, so the click below is a fresh login
                ' attempt.
                Raise(m, "Timer1_Tick", EventArgs.Empty)
                ClearMessages()
                LogIn(m, "admin", "not-the-password")
                Assert.Contains("incorrect", LastMessage())
                Assert.True(m.LoginPanel.Visible)
            End Sub)
        ' The refused login adds exactly one code 54 row for admin.
        Assert.Equal(before + 1, LogCount("admin", 54))
    End Sub

    <Fact>
    Public Sub ChangePassword_StoresTheNewPasswordAndIsLogged()
        License()
        Exec("DELETE FROM scanning.login WHERE `USER`='chpass';")
        Exec("INSERT INTO scanning.login (`USER`, `PASSWORD`, `MODE`, `USERNAME`) VALUES ('chpass', 'old1', 'U', 'Change Pass');")
        ' The change is counted under "ChangePass", not under the login name chpass, since that is
        ' the user the assert below expects the row to carry.
        Dim before As Integer = LogCount("ChangePass", 12)
        OnModal = Sub(f)
                      ' Any modal gets this treatment: the first TextBox on the form takes the new
                      ' password, and OK closes it.
                      f.Controls.OfType(Of TextBox)().First().Text = "new1"
                      f.DialogResult = DialogResult.OK
                  End Sub
        Try
            Run(Sub()
                    Dim m As mdiform = Main()
                    m.UserName.Text = "chpass"
                    m.Password.Text = "old1"
                    ' The handler gets Nothing for its event arguments; the boxes are filled first
                    ' because the change applies to the user typed there.
                    Raise(m, "LinkLabel1_LinkClicked", Nothing)
                End Sub)
        Finally
            OnModal = Nothing
        End Try
        Assert.Equal("new1", CStr(Scalar("SELECT `PASSWORD` FROM scanning.login WHERE `USER`='chpass';")))
        Assert.Equal(before + 1, LogCount("ChangePass", 12))
    End Sub

    <Fact>
    Public Sub DayList_FiltersByNameAndPrintedAndOpensTheBill()
        License()
        Dim bill As String = NewBill("ZFILTER OPEN", "1")
        ' A bill with Status 7 is the one HidePrinted is expected to drop, leaving only the Status
        ' 1 bill.
        NewBill("ZFILTER PRINTED", "7")
        Run(Sub()
                Dim m As mdiform = Main()
                m.Calendar1.SetDate(Today)
                Try
                    ' The name box filters DGW1 as soon as its text changes; the shared prefix
                    ' keeps bills from other tests out of the count.
                    m.ThisDayName.Text = "ZFILTER"
                    Assert.Equal(2, m.DGW1.Rows.Count)
                    m.HidePrinted.Checked = True
                    Assert.Equal(1, m.DGW1.Rows.Count)
                    Assert.Equal("ZFILTER OPEN", CStr(m.DGW1.Rows(0).Cells(1).Value))
                    m.HideCalendar.Checked = True
                    Assert.False(m.Calendar1.Visible)
                    m.HideCalendar.Checked = False
                    Assert.True(m.Calendar1.Visible)
                    ' CurrentCell is made to match the event's row 0 and column 0 before CellClick
                    ' is raised, so both point at the same bill.
                    m.DGW1.CurrentCell = m.DGW1.Rows(0).Cells(0)
                    Raise(m, "DGW1_CellClick", New DataGridViewCellEventArgs(0, 0))
                    Assert.True(jalmeTo.My.MyProject.Forms.FrmBill.Visible)
                    Assert.Equal(bill, jalmeTo.My.MyProject.Forms.FrmBill.TxtBill.Text)
                Finally
                    ' The filters are cleared in Finally because the shared window keeps them for
                    ' later tests.
                    m.HidePrinted.Checked = False
                    m.ThisDayName.Text = ""
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub Menus_OpenTheirScreens()
        License()
        ' Features 3 is set so the menus that need a higher level are enabled too.
        Exec("UPDATE scanning.Client SET `Features`='3';")
        Dim about As String = ""
        OnModal = Sub(f)
                      If TypeOf f Is DlgAbout Then about = CType(f, DlgAbout).LblVersion.Text
                      ' Every modal is closed with OK; the About dialog's version label is kept
                      ' for the checks at the end.
                      f.DialogResult = DialogResult.OK
                  End Sub
        Try
            Run(Sub()
                    Dim m As mdiform = Main()
                    m.LoadSettings()
                    LogIn(m, "admin", "admin")
                    Dim forms = jalmeTo.My.MyProject.Forms
                    ' Each value is a function rather than a form, so the default instance is
                    ' fetched only after the click, which may have created it.
                    Dim opens As New Dictionary(Of ToolStripMenuItem, Func(Of Form)) From {
                        {m.CustomerEntryToolStripMenuItem, Function() forms.customer1},
                        {m.BillToolStripMenuItem, Function() forms.FrmBill},
                        {m.dailycollection, Function() forms.FrmStatements},
                        {m.TestGroupEditer, Function() forms.TestGroup},
                        {m.ProcessPDFFileToolStripMenuItem, Function() forms.frmPDFProcess},
                        {m.EditLabinfo, Function() forms.FrmLabSettings},
                        {m.UserAdmin, Function() forms.FrmUsers},
                        {m.Settings, Function() forms.FrmSettings},
                        {m.PaymentsToolStripMenuItem, Function() forms.FrmPayments}}
                    For Each item In opens
                        item.Key.PerformClick()
                        ' The item's text is the assert message, so a failure names the menu whose
                        ' form did not open.
                        Assert.True(item.Value.Invoke().Visible, item.Key.Text)
                    Next
                    Assert.Contains(forms.FrmSettings.DGW1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("Item").Value) = "Bill Printer")
                    ' One FrmDrList form serves all three menus; its caption shows which list the
                    ' click loaded.
                    For Each item In {m.DoctorsList, m.Locations, m.EditDefaultValuesToolStripMenuItem}
                        item.PerformClick()
                        Assert.True(forms.FrmDrList.Visible)
                        Assert.Equal(If(item Is m.DoctorsList, "Doctors", If(item Is m.Locations, "Location", "DefaultValues")), forms.FrmDrList.Text)
                    Next
                    m.About.PerformClick()
                    ' The About dialog's version must match the text in the status strip.
                    Assert.Equal(m.ToolStripPending.Text, about)
                    Assert.Equal("EasyLAB Version 2.05", about)
                End Sub)
        Finally
            OnModal = Nothing
            Exec("UPDATE scanning.Client SET `Features`='1';")
        End Try
    End Sub

    <Fact>
    Public Sub ApplicationSettings_SavedClosedAndOpenedAgainKeepTheValue()
        License()
        ' Ticks make the value new on every run, so finding it proves this save and not an older
        ' one.
        Dim value As String = "sms" & Now.Ticks
        Run(Sub()
                Dim m As mdiform = Main()
                m.Settings.PerformClick()
                Dim f As FrmSettings = jalmeTo.My.MyProject.Forms.FrmSettings
                Dim row As DataGridViewRow = f.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Item").Value) = "PDFSMSFolder")
                f.DGW1.CurrentCell = row.Cells("Value")
                ' The value goes in through the grid's current cell, as an edit in the Value
                ' column would.
                f.DGW1.CurrentCell.Value = value
                ClearMessages()
                f.BtnSave.PerformClick()
                Assert.Equal("Data saved Successfully", LastMessage())
                f.BtnClose.PerformClick()
            End Sub)
        ' Pumping between the two Runs lets the UI thread finish closing FrmSettings before the
        ' menu opens it again.
        Pump()
        Run(Sub()
                jalmeTo.My.MyProject.Forms.mdiform.Settings.PerformClick()
                Dim f As FrmSettings = jalmeTo.My.MyProject.Forms.FrmSettings
                ' The reopened form reads its rows again, so the new value has to come back from
                ' the database.
                Assert.Contains(f.DGW1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("Value").Value) = value)
            End Sub)
        Pump()
        ' Only the one save message may appear across both Runs; an exception in any handler would
        ' have added an "error:" entry through the harness.
        Assert.Equal({"Data saved Successfully"}, Messages)
        Assert.Equal(value, Scalar("SELECT Value FROM scanning.Settings WHERE Item='PDFSMSFolder';"))
    End Sub

    <Fact>
    Public Sub ExportPriceList_WritesTestsAndGroupsWithCodesAndRates()
        License()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "pricelist-test.xlsx")
        ' The fixed path is cleared first, so the workbook read below can only come from this
        ' export.
        IO.File.Delete(file)
        ' Mono's save dialog: the file name goes into its name box and Save is clicked.
        OnModal = Sub(f)
                      Dim all As New List(Of Control)
                      ' The walk collects nested controls too, since the name box and the Save
                      ' button sit inside containers on the dialog.
                      Dim walk As Action(Of Control) = Sub(c)
                                                           all.Add(c)
                                                           For Each k As Control In c.Controls : walk(k) : Next
                                                       End Sub
                      walk(f)
                      ' The name box is taken to be the combo whose text already ends in .xlsx,
                      ' the name the program proposes.
                      all.OfType(Of ComboBox)().First(Function(c) c.Text.EndsWith(".xlsx")).Text = file
                      all.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                  End Sub
        Try
            Run(Sub() Main().EXPORTPRICELISTToolStripMenuItem.PerformClick())
        Finally
            OnModal = Nothing
        End Try
        Using pck As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(file))
            Dim ws = pck.Workbook.Worksheets(1)
            ' These are rows 2 to the last used row, each as code|name|rate|kind; End.Row - 1 is
            ' the count, so a last row of 40 gives 39 rows, 2 through 40.
            Dim rows = Enumerable.Range(2, ws.Dimension.End.Row - 1).Select(Function(r) ws.Cells(r, 1).Text & "|" & ws.Cells(r, 2).Text & "|" & ws.Cells(r, 3).Text & "|" & ws.Cells(r, 4).Text).ToList()
            Assert.Equal("Code", ws.Cells(1, 1).Text)
            ' Text is the cell as displayed, so the two decimals of the rate come from the cell's
            ' number format.
            Assert.Contains("CBC|CBC|350.00|Group", rows)
            Assert.Contains("HGB|Haemoglobin|150.00|Test", rows)
        End Using
    End Sub

    <Fact>
    Public Sub BackupSettings_StoresTheChosenFolder()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "backup-settings")
        IO.Directory.CreateDirectory(folder)
        OnModal = Sub(f)
                      ' The modal here is the folder browser's form, whose private owner field
                      ' holds the FolderBrowserDialog; SelectedPath is set on it before OK.
                      CType(f.GetType().GetField("owner", Flags).GetValue(f), FolderBrowserDialog).SelectedPath = folder
                      f.DialogResult = DialogResult.OK
                  End Sub
        Try
            Run(Sub() Main().CreateDataStructureToolStripMenuItem.PerformClick())
            ' The program stores the chosen folder with a trailing backslash.
            Assert.Equal(folder & "\", CStr(AppSettings()("BackupFolder")))
        Finally
            OnModal = Nothing
            ' Mono's Save writes the settings still at their defaults as blanks: each is assigned
            ' its own value first, so the saved file keeps them.
            AppSettings()("BackupFolder") = ""
            For Each p As Configuration.SettingsPropertyValue In AppSettings().PropertyValues
                p.PropertyValue = p.PropertyValue
            Next
            AppSettings().Save()
        End Try
    End Sub

    <Fact>
    Public Sub Close_SavesTodaysDoctorsAndLocationsLogsAndBacksUp()
        License()
        ' The doctor and location names are new ones, which closing the window should add to their
        ' lists once.
        NewBill("CLOSE PATIENT", "1", "Dr. Closing Time", "Closetown")
        ' The Ticks suffix gives each run an empty folder, so the dump found there can only come
        ' from this close.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "backup-" & Now.Ticks)
        IO.Directory.CreateDirectory(folder)
        Dim before As Integer = LogCount("admin", 53)
        ' The backslash matches how the program stores the folder; the mysqldump program under
        ' stubs passes it on with \ turned into /.
        AppSettings()("BackupFolder") = folder & "\"
        Try
            Run(Sub()
                    Dim m As mdiform = Main()
                    LogIn(m, "admin", "admin")
                    ' Close disposes the default window; the close path must write the doctor, the
                    ' location, the log row and the dump.
                    m.Close()
                End Sub)
        Finally
            AppSettings()("BackupFolder") = ""
            ' Main after the close makes and shows a new default window, because a closed form
            ' cannot be shown again and later tests need one.
            Run(Sub() Main())
        End Try
        ' Exactly one row of each is required, so the close must not add a name twice.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM scanning.Doctors WHERE `Name`='Dr. Closing Time';")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM scanning.Location WHERE `Location`='Closetown';")))
        Assert.Equal(before + 1, LogCount("admin", 53))
        ' The dump's name starts with today as day, short month name and two-digit year.
        Dim dump As String = IO.Path.Combine(folder, Format(Now, "dd-MMM-yy") & "-scanning-Backup.sql")
        Assert.True(IO.File.Exists(dump))
        ' The dump text is lowercased first, so it does not matter how the dump writes the
        ' statement's case.
        Assert.Contains("create table `bill`", IO.File.ReadAllText(dump).ToLower)
    End Sub

    <Fact>
    Public Sub WebConnections_AreBuiltFromTheClientRow()
        License()
        ' The Client row names the local server and the labweb database for the web connections.
        Exec("UPDATE scanning.Client SET `Server`='127.0.0.1', `UserID`='laboratory', `Password`='YOUR_PASSWORD', `DB`='labweb';")
        Run(Sub()
                Dim m As mdiform = Main()
                m.LoadSettings()
                ' The window's CnWeb and tech's cnWeb are private fields, read by reflection.
                Dim web As MySqlConnection = CType(Field(m, "CnWeb"), MySqlConnection)
                Using t As New tech()
                    Dim techWeb As MySqlConnection = CType(Field(t, "cnWeb"), MySqlConnection)
                    For Each cn In {web, techWeb}
                        ' Neither connection string may contain this literal, and each must open
                        ' on labweb, so both have to be built from the Client row.
                        Assert.DoesNotContain("203.0.113.10", cn.ConnectionString)
                        cn.Open()
                        Assert.Equal("labweb", cn.Database)
                        cn.Close()
                    Next
                End Using
            End Sub)
    End Sub

    ' A Mindray result message for the bill: HL7 v2, VT ... FS CR, one OBX per value.
    Private Shared Function Hl7(ByVal bill As String) As String
        ' The bill number is placed in the OBR segment, and the asserts later expect it as both
        ' SEQ and SID of the stored sample.
        Return ChrW(11) & "MSH|^~\&|BC-5380|Mindray|||20240101120000||ORU^R01|1|P|2.3.1||||||UNICODE" & vbCr &
            "PID|1||^^^^MR||^Test||19800101|Male" & vbCr &
            "OBR|1||" & bill & "|00001^Automated Count^99MRC||||||||||||||||||||||HM||||||||admin" & vbCr &
            "OBX|1|IS|08001^Take Mode^99MRC||O||||||F" & vbCr &
            "OBX|2|NM|6690-2^WBC^LN||9.55|10*9/L|4.00-10.00|N|||F" & vbCr &
            "OBX|3|NM|718-7^HGB^LN||11.2|g/dL|13.0-17.0|L|||F" & vbCr &
            "OBX|4|NM|777-3^PLT^LN||250|10*9/L|100-300|N|||F" & vbCr & ChrW(28) & vbCr
    End Function

    <Fact>
    Public Sub CBCTimer_StoresTheAnalysersValuesForTheBill()
        License()
        Dim bill As String = NewBill("CBC PATIENT", "0")
        Dim message As String = Hl7(bill)
        Run(Sub()
                Dim m As mdiform = Main()
                Dim buffer As FieldInfo = GetType(mdiform).GetField("readBuffer", Flags)
                ' Half a message stores nothing yet; the rest completes it.
                buffer.SetValue(m, message.Substring(0, 100))
                ' Raising the tick makes the handler process what is in the buffer; the first 100
                ' characters hold no complete message, so no Sample row may exist yet.
                Raise(m, "CBCTimer_Tick", EventArgs.Empty)
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM mispa.Sample WHERE SEQ=@p0;", bill)))
                buffer.SetValue(m, message.Substring(100))
                Raise(m, "CBCTimer_Tick", EventArgs.Empty)
                ' Once the message completes, CBCStat must show the bill number and become
                ' visible.
                Assert.Contains(bill, m.CBCStat.Text)
                Assert.True(m.CBCStat.Visible)
            End Sub)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM mispa.Sample WHERE SEQ=@p0 AND SID=@p0;", bill)))
        ' The numeric OBX values, in the analyser's order; the take mode (IS) is left out.
        Dim values As DataTable = Table("SELECT * FROM mispa.tests WHERE SEQ=@p0 ORDER BY `Order`;", bill)
        Assert.Equal({"WBC", "HGB", "PLT"}, values.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TestCode"))).ToArray())
        Assert.Equal("11.2|g/dL|13.0-17.0|L", String.Join("|", values.Rows(1)("Value"), values.Rows(1)("Unit"), values.Rows(1)("Range"), values.Rows(1)("Flag")))
        ' tech's CBC button reads the value for the bill as its GetCBCValues asks for it.
        Assert.Equal("11.2", CStr(Scalar("SELECT `Value` FROM sysmex.tests where `Tests`.`Sid`=(select `id` from sysmex.sample where `sid`=@p0 Limit 1) and `Tests`.`TestCode`= @p1;", bill, "HGB ")))
    End Sub

    <Fact>
    Public Sub OpenCBCPort_WithNoSuchPortTellsAndTheProgramGoesOn()
        License()
        ' CBC integration and AutoCBC are switched on, and the port is given a name no device has,
        ' so opening it must fail during Load.
        Exec("UPDATE scanning.Client SET `CBCIntegration`='yes';")
        Exec("UPDATE scanning.Settings SET `Value`=@p0 WHERE `Item`=@p1;", "yes", "AutoCBC")
        Exec("UPDATE scanning.Settings SET `Value`=@p0 WHERE `Item`=@p1;", "/dev/ttyNOSUCH9", "CBCPort")
        Try
            Run(Sub()
                    Dim m As mdiform = Main()
                    ' ListenCBC=yes in the ini is also set, so that Load tries to open the port.
                    m.writeIni(m.iniFile, "CBCSettings", "ListenCBC", "yes")
                    ClearMessages()
                    Raise(m, "mdiform_Load", EventArgs.Empty)
                    Assert.Contains("Cannot open the CBC port", LastMessage())
                    ' After the failure the port counts as closed, CBCTimer stays off and the
                    ' window stays up.
                    Assert.False(CBool(Field(m, "comOpen")))
                    Assert.False(m.CBCTimer.Enabled)
                    Assert.True(m.Visible)
                End Sub)
        Finally
            ' All three rows go back to their values, and the ini's ListenCBC goes back to no
            ' followed by LoadSettings, so the shared window stops listening for later tests.
            Exec("UPDATE scanning.Client SET `CBCIntegration`='no';")
            Exec("UPDATE scanning.Settings SET `Value`='no' WHERE `Item`='AutoCBC';")
            Exec("UPDATE scanning.Settings SET `Value`='COM1' WHERE `Item`='CBCPort';")
            Run(Sub()
                    Dim m As mdiform = Main()
                    m.writeIni(m.iniFile, "CBCSettings", "ListenCBC", "no")
                    m.LoadSettings()
                End Sub)
        End Try
    End Sub
End Class
