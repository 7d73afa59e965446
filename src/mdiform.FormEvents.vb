Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports Spire.Barcode
Imports System.Drawing.Drawing2D


Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Declarations"

    ''' <summary>
    ''' Extends the license validity by the given number of days
    ''' and marks the client as not expired
    ''' </summary>
    ''' <param name="Days"></param>
    ''' <remarks></remarks>
    Private Sub ResetLicenseDate(ByVal Days As Integer)
        Dim Today As String = Format(Now, "dd-MM-yy")
        Dim Nextdate As String

        ' Only 15 and 30 are handled. The 15-day branch treats every month as 30 days long. For
        ' example, day 10 of month 4 gives "year-4-25", and day 20 of month 4 gives day 20+15-30 =
        ' 5 of month 5. The parts are joined without zero padding.
        If Days = 15 Then
            If Now.Day + 15 <= 30 Then
                Nextdate = Now.Year.ToString + "-" + Now.Month.ToString + "-" + (Now.Day + 15).ToString
            ElseIf Now.Month + 1 <= 12 Then
                Nextdate = Now.Year.ToString + "-" + (Now.Month + 1).ToString + "-" + (Now.Day + 15 - 30).ToString
            Else
                ' This runs when day+15 passes 30 in month 12. Day 20 then becomes day 5 of month
                ' 1 of the next year.
                Nextdate = (Now.Year + 1).ToString + "-" + (Now.Month + 1 - 12).ToString + "-" + (Now.Day + 15 - 30).ToString
            End If
        ElseIf Days = 30 Then
            ' The 30-day branch moves one month ahead and keeps the same day. Month 12 rolls over
            ' to month 1 of the next year.
            If Now.Month + 1 <= 12 Then
                Nextdate = Now.Year.ToString + "-" + (Now.Month + 1).ToString + "-" + Now.Day.ToString
            Else
                Nextdate = (Now.Year + 1).ToString + "-" + (Now.Month + 1 - 12).ToString + "-" + Now.Day.ToString
            End If
        End If
        ' There is no WHERE clause, so every row of the Client table in the ClientID schema is
        ' marked not expired and gets the new Validity. ClientID is used as the schema name.
        Query1 = "UPDATE `" & ClientID & "`.`Client` SET `Expired` ='0', `Validity` ='" & Nextdate & "';"
        Try
            cn1.Open()
            Dim SQCommand As New MySqlCommand(Query1, cn1)
            Dim x As Integer = SQCommand.ExecuteNonQuery()
            ' The CBCSecurity setting becomes "yes" only when at least one row changed. If the
            ' update matched nothing, the setting is left as it was.
            If x > 0 Then
                My.Settings.CBCSecurity = "yes"
            End If
            cn1.Close()
        Catch myerror As MySqlException
            ' The error is shown but not rethrown, and the button pressed is ignored. The caller
            ' carries on as if nothing failed.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn1.Dispose()
        End Try
    End Sub
#End Region
#Region "Clinet Function"
    ''' <summary>
    ''' Fills DGW1 with the bills for the date picked in Calendar1. Only patients whose names start
    ''' with the text in ThisDayName are included, and each row is coloured by its status.
    ''' </summary>
    Public Sub PopulateTree()
        If Not HidePrinted.Checked Then
            ' Both sides of the comparison are day, month-abbreviation and four-digit year text.
            ' For example, day 5 of March is compared as "05-Mar-" followed by the year.
            Query = "SELECT BillNo, Name,Age,Status, date_format(`Date`, _utf8'%h:%i') as Time FROM `" + ClientID + "`.`DayView` where date_format(`Date`, _utf8'%d-%b-%Y')='" & Calendar1.SelectionRange.Start.Date.ToString("dd-MMM-yyyy") & " '  and NAME like @name"
        Else
            ' Status is compared as text. So "6a" and "-1" pass the < '7' test, while "7" and "9"
            ' are dropped.
            Query = "SELECT BillNo, Name,Age,Status, date_format(`Date`, _utf8'%h:%i') as Time FROM `" + ClientID + "`.`DayView` where date_format(`Date`, _utf8'%d-%b-%Y')='" & Calendar1.SelectionRange.Start.Date.ToString("dd-MMM-yyyy") & " ' and `Status` < '7' and NAME like @name"
        End If
        Try
            cn.Open()
            Dim SQCommand As New MySqlCommand(Query, cn)
            ' The trailing % makes this a prefix match. An empty ThisDayName matches every name.
            SQCommand.Parameters.AddWithValue("@name", ThisDayName.Text & "%")
            Dim stringrd(2) As String
            read = SQCommand.ExecuteReader
            ' The grid is cleared only after the reader opens. If the connection fails, the old
            ' rows and the old count stay on screen.
            DGW1.Rows.Clear()
            If read.HasRows Then
                While read.Read
                    Dim nextstatus As String = read.Item("STATUS")
                    ' Rows with status "-1" are skipped. They are never added to the grid or
                    ' counted.
                    If Not nextstatus = "-1" Then
                        ' The four values are bill number, name, age and time. DGW1's columns must
                        ' be in this same order.
                        raw = {read.Item("BillNo"), read.Item("NAME"), read.Item("Age"), read.Item("Time")}
                        DGW1.Rows.Add(raw)
                        ' Green marks statuses 1, 5, 6, 6a, 7 and 9. Any other status, including
                        ' one not known here, shows red.
                        If nextstatus = "1" Or nextstatus = "5" Or nextstatus = "6" Or nextstatus = "6a" Or nextstatus = "7" Or nextstatus = "9" Then
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                        Else
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    End If
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' This counts only the rows actually added, so rows with status -1 are not included.
        LblStatus.Text = DGW1.Rows.Count
        DGW1.ClearSelection()
    End Sub
    ''' <summary>
    ''' Function is used in  to open the customer Entry Form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CustomerEntryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomerEntryToolStripMenuItem.Click
        ' The default instance is closed first, so the Show below opens the entry form anew
        ' instead of bringing back an existing window.
        customer1.Close()
        With customer1
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub PendingResultsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PendingResultsToolStripMenuItem.Click
        With tech
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub EditBillToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BillToolStripMenuItem.Click
        With FrmBill
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub CampDetailsToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FrmDrList.Show()
    End Sub

    Private Sub CustomerEntryToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ResultsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FrmTestEdit.Show()
    End Sub
    Private Sub mdiform_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' comOpen guards the serial port. Unread input is discarded before the port is closed.
        If comOpen Then
            CbcPort.DiscardInBuffer()
            CbcPort.Close()
        End If
    End Sub

    Private Sub mdiform_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If the licence has not expired and CBCSecurity is "no", closing the form pushes Validity
        ' 15 days ahead.
        If CBCSecurity.ToLower = "no" Then
            If LicExpired = 0 Then ResetLicenseDate(15)
        End If
        UpdateDrAndLocation()
        ' The technician name is cut to its first ten characters before it is logged.
        UpdateLog(Mid(Technician, 1, 10), TechID, 53)
        ' With no backup folder set, the backup step is skipped entirely. The folder is joined
        ' straight to the file name, so the setting must end with a path separator.
        If My.Settings.BackupFolder = "" Then Exit Sub
        ' The file is named from the date in dd-MMM-yy form and the ClientID. That gives one
        ' backup file per client per day.
        Dim BackupFile As String = My.Settings.BackupFolder + Format(Now, "dd-MMM-yy") & "-" & ClientID & "-Backup.sql"
        ' If today's file already exists, the user is asked before it is overwritten. Otherwise
        ' the backup runs without asking.
        If IO.File.Exists(BackupFile) Then
            If MsgBox("Do You Want To Take Backup Before Closing ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Using myProcess As New Process()
                    Dim outfilename As String = My.Settings.BackupFolder + Format(Now, "dd-MMM-yy") + "-" + ClientID + "-Backup.sql"
                    Try
                        'For local connection
                        myProcess.StartInfo.FileName = "mysqldump.exe"
                        myProcess.StartInfo.WorkingDirectory = Application.StartupPath
                        ' mysqldump is started from the application folder. It dumps the ClientID
                        ' database from IPAddress:MySQLPort, and -r writes the output to
                        ' outfilename.
                        myProcess.StartInfo.Arguments = "--host=" + IPAddress + " --port=" + MySQLPort + " --user=laboratory --password=YOUR_PASSWORD  " + ClientID + " -r """ + outfilename + """"

                        myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                        myProcess.Start()
                        ' Closing waits here until the dump finishes.
                        myProcess.WaitForExit()
                    Catch myerror As Exception
                        ' If the tool cannot start, for example because mysqldump.exe is missing,
                        ' the message is shown and closing goes on without a backup.
                        MsgBox(myerror.Message, MsgBoxStyle.Critical, myerror.Message)
                    Finally
                        myProcess.Close()
                    End Try
                End Using
            End If
        Else
            ' Same dump as above, run without asking because no backup exists for today yet.
            Using myProcess As New Process()
                Dim outfilename As String = My.Settings.BackupFolder + Format(Now, "dd-MMM-yy") + "-" + ClientID + "-Backup.sql"
                Try
                    'For local connection
                    myProcess.StartInfo.FileName = "mysqldump.exe"
                    myProcess.StartInfo.WorkingDirectory = Application.StartupPath
                    myProcess.StartInfo.Arguments = "--host=" + IPAddress + " --port=" + MySQLPort + " --user=laboratory --password=YOUR_PASSWORD  " + ClientID + " -r """ + outfilename + """"

                    myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    myProcess.Start()
                    myProcess.WaitForExit()
                Catch myerror As Exception
                    MsgBox(myerror.Message, MsgBoxStyle.Critical, myerror.Message)
                Finally
                    myProcess.Close()
                End Try
            End Using
        End If
    End Sub
    Private Sub mdiform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized

        ' The setting is in minutes and Interval is in milliseconds, so 5 becomes 300000. A
        ' duration of 0 gives an Interval of 0, which Windows Forms timers reject.
        SnoozeTimer.Interval = My.Settings.SnoozeDuration * 60000

        LoadSettings()
        LoadDoctor()
        customer1.Close()
        With customer1
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
        ' A Reminder of 0 locks the application. The licence panel is shown and Go is disabled.
        If Not Reminder = 0 Then
            If LicExpired = 0 Then
                ' This finds the days from today to Validity. A negative value means the validity
                ' date has passed.
                If DateDiff(DateInterval.Day, Date.Parse(Now), Date.Parse(Validity)) < 0 Then
                    ' In this single-line If, the Else covers all three statements after it. It
                    ' shows the licence panel, disables Go and marks the client expired.
                    If CBCSecurity.ToLower = "no" Then ResetLicenseDate(15) Else LicPanel.Visible = True : BtnGo.Enabled = False : SetExpiry()
                ElseIf DateDiff(DateInterval.Day, Date.Parse(Now), Date.Parse(Validity)) < Reminder Then
                    dlgLicense.lblLic.Text = DateDiff(DateInterval.Day, Date.Parse(Now), Date.Parse(Validity))
                    dlgLicense.lblNotice.Text = "Your Software Validity Ends in " & vbNewLine & DateDiff(DateInterval.Day, Date.Parse(Now), Date.Parse(Validity)) & " Days" & vbNewLine & "Please renew before :  " & Validity
                    dlgLicense.ShowDialog()
                    ExtendLicense1.Visible = True
                End If
            Else
                ' A non-zero LicExpired locks the application without checking the date.
                BtnGo.Enabled = False
                LicPanel.Visible = True
            End If
        Else
            LicPanel.Visible = True
            BtnGo.Enabled = False
        End If
        ' This centres the login box. For example, a form 1200 wide with a box 400 wide gives Left
        ' = 400.
        Login1.Left = (Me.Width / 2) - (Login1.Width / 2)
        Login1.Top = (Me.Height / 2) - (Login1.Height / 2)
        Login1.Visible = True
        Calendar1.Focus()
        ' Focus is set twice, and the later call wins, so UserName is left with focus.
        UserName.Focus()
        ' The CBC port opens only when all three settings are "yes". ListenCBC is compared without
        ' case, but the other two must be lower case.
        If CBCIntegration = "yes" And AutoCBC = "yes" And ListenCBC.ToLower = "yes" Then OpenCBCPort()
    End Sub
    ''' <summary>
    ''' Loads the doctor names and locations into the auto-complete collections
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub LoadDoctor()
        ' Loads the distinct doctor names into AutoDr, then the distinct locations into AutoLoc,
        ' using one connection.
        Query = "SELECT Distinct `Name` FROM `" + ClientID + "`.`Doctors` ;"

        Try
            cn.Open()
            Dim SQCommand As New MySqlCommand(Query, cn)

            read = SQCommand.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoDr.Add(read.Item("Name"))
                End While
            End If
            ' The first reader must be closed before the second ExecuteReader. A MySQL connection
            ' allows only one open reader at a time.
            read.Close()
            Query = "SELECT Distinct `Location` FROM `" + ClientID + "`.`Location`;"
            SQCommand = New MySqlCommand(Query, cn)
            read = SQCommand.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoLoc.Add(read.Item("Location"))
                End While
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub mdiform_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
    End Sub
    Private Sub mdiform_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The grid takes the form height left below the calendar. The login panel is stretched
        ' over the whole form.
        DGW1.Height = Me.Height - Calendar1.Height - 101
        LoginPanel.Left = 0 : LoginPanel.Top = 0
        LoginPanel.Height = Me.Height
        LoginPanel.Width = Me.Width
    End Sub

    Private Sub Calendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Calendar1.DateSelected
        ' Picking a date reloads the bill list for that day.
        PopulateTree()
    End Sub
#End Region
#Region "Login Functions"
    Private Sub SetExpiry()
        ' There is no WHERE clause, so every Client row is marked expired.
        Query = "UPDATE `" & ClientID & "`.`Client` SET `Expired` ='1';"
        Try
            cn.Open()
            Dim SQCommand As New MySqlCommand(Query, cn)
            Dim x As Integer = SQCommand.ExecuteNonQuery()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub verifyInput(ByVal UsrName As String, ByVal Passwd As String)
        ' The user name and password are passed as parameters.
        Query = "SELECT * FROM `" & ClientID & "`.`login` WHERE (`USER` = @usr AND `PASSWORD` = @pwd )"
        Dim DbUsrName, DbPasswd, NewPass, ConfirmPass As String
        Try
            cn.Open()
            Dim SQCommand As New MySqlCommand(Query, cn)
            SQCommand.Parameters.AddWithValue("@usr", UsrName)
            SQCommand.Parameters.AddWithValue("@pwd", Passwd)
            read = SQCommand.ExecuteReader
            If read.HasRows Then
                While read.Read
                    DbUsrName = Trim(read.Item("USER"))
                    DbPasswd = Trim(read.Item("PASSWORD"))
                End While
            Else
                ' Each failure raises Tries until it reaches 3. The next failure after that exits
                ' the application. Exit Sub still runs the Finally block, so cn is disposed.
                If Tries < 3 Then Tries += 1 Else Application.Exit()
                MsgBox("User Name or Password incorrect, Please try again")
                UserName.Text = ""
                Password.Text = ""
                UserName.Focus()
                Exit Sub
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The match is checked again in code, against the trimmed stored values.
        If UsrName = DbUsrName And Passwd = DbPasswd Then
            NewPass = InputBox("Please Enter New Password?")
            ' InputBox returns an empty string on Cancel. So a cancelled or blank new password
            ' stops here without a message.
            If Not Trim(NewPass) = "" Then
                ConfirmPass = InputBox("Please Enter Same Password Once Again?")
                If NewPass = ConfirmPass Then
                    setPassword(UsrName, NewPass)
                Else
                    MsgBox("The Passwords Doesn't Match!. Please Try Again")
                End If
            End If
        Else : MsgBox("Please enter the correct User Name and Password")
        End If
    End Sub

    Private Sub setPassword(ByVal nUsrName As String, ByVal NewPasswd As String)
        ' The number of changed rows decides the message. If no row matches the user, the failure
        ' is logged and nothing is changed.
        Query = "UPDATE `" & ClientID & "`.`login` SET `PASSWORD` = @pwd WHERE `USER` = @usr;"
        Try
            cn.Open()
            Dim SQCommand As New MySqlCommand(Query, cn)
            SQCommand.Parameters.AddWithValue("@pwd", NewPasswd)
            SQCommand.Parameters.AddWithValue("@usr", nUsrName)
            Dim x As Integer = SQCommand.ExecuteNonQuery()
            If x > 0 Then

                MsgBox("Password Successfully Updated, Please login with new Password")
                UpdateLog("ChangePass", 1, 12)
            Else
                MsgBox("Password is not Updated, Please try again later")
                UpdateLog("ChangePass Error", 1, 12)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
#End Region
End Class
