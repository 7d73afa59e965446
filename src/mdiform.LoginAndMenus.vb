Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter
    Public SMSPDFFOLDER As String = ""
    Public MySQLPort As String = 3306
    Public iniFile = Application.StartupPath & "\Settings.ini"
    Public IPAddress As String = "localhost"
    Public CBCMake As String = "Mindray"

    Public ClientID As String = My.Settings.Client
    Dim readBuffer As String = String.Empty
    Dim byteEnd(2) As Char

    Public rptFontname As String = "Arial"
    Public rptFontsize As Integer = CInt("10")
    Public PrintEosin As Boolean = False
    Public AutoDr As New AutoCompleteStringCollection
    Public AutoLoc As New AutoCompleteStringCollection

    Public Sub New()
        InitializeComponent()
        ' Registering the form as a message filter lets PreFilterMessage see each message on the
        ' application's message loop before it is dispatched, which drives the idle lock below.
        Application.AddMessageFilter(Me)
        ' Timer1 runs from construction. The login panel appears once a full interval passes with
        ' no keyboard or mouse message.
        Timer1.Enabled = True
    End Sub

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' The ranges are the Win32 keyboard messages (&H100 to &H109) and mouse messages (&H200 to
        ' &H20E). Stop followed by Start restarts the countdown from zero. The function never sets
        ' a return value, so it returns False and no message is swallowed.
        If (((m.Msg >= &H100 And m.Msg <= &H109)) Or ((m.Msg >= &H200 And m.Msg <= &H20E))) Then
            Timer1.Stop()
            Timer1.Start()
        End If
    End Function

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping keeps the tick from repeating during idle time. The next key or mouse message
        ' restarts the timer through PreFilterMessage, even while the panel is shown.
        Timer1.Stop()
        LoginPanel.Show()
        UserName.Focus()
    End Sub

    Private Sub LockScreen1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LockScreen1.Click

        ' Centres the login box on the form. For example, a form width of 1000 and a Login1 width
        ' of 300 give Left = 500 - 150 = 350.
        Login1.Left = CInt(Me.Width / 2 - Login1.Width / 2)
        Login1.Top = CInt(Me.Height / 2 - Login1.Height / 2)
        LoginPanel.Show()
        ' Only the first ten characters of the name are logged. The same cut is used for codes 52
        ' and 54 in BtnGo_Click.
        UpdateLog(Mid(Technician, 1, 10), TechID, 53)
        UserName.Focus()
    End Sub

    Private Sub LinkLabel1_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked
    End Sub

    Private Sub CampDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Backup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Backup.Click

    End Sub

    Private Sub TestGroupEditer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestGroupEditer.Click
        With TestGroup
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub Calendar1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Calendar1.DateChanged

    End Sub

    Private Sub DGW1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellClick
        If DGW1.CurrentRow Is Nothing Then Exit Sub
        ' Convert.ToString turns an empty or DBNull cell into "", so the check below keeps blank
        ' rows from opening FrmBill.
        Dim xBill As String = Convert.ToString(DGW1.CurrentRow.Cells(0).Value)
        Dim xName As String = Convert.ToString(DGW1.CurrentRow.Cells(1).Value)

        If xBill <> "" Then
            ' The form is shown before TxtBill is set, so the bill number lands in the visible
            ' instance.
            FrmBill.Show()
            FrmBill.BringToFront()
            FrmBill.TxtBill.Text = xBill
        End If
    End Sub

    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub DGW1_CellErrorTextNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellErrorTextNeededEventArgs) Handles DGW1.CellErrorTextNeeded

    End Sub

    Private Sub DGW1_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.RowEnter

    End Sub

    Private Sub ToolS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolS1.Click

    End Sub

    Private Sub TestEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestEdit.Click
        With FrmTestEdit
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub DoctorsList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoctorsList.Click
        With FrmDrList
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            ' The same FrmDrList instance serves tlsExec_Click, where it is titled "Executives".
            ' The caption is the only difference between the two entries.
            .Text = "Doctors"
        End With
    End Sub

    Private Sub LoginPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LoginPanel.Paint

    End Sub

    Private Sub LoginPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoginPanel.Resize
        ' The box is recentred only while visible. Resizes while it is hidden leave the position
        ' for LockScreen1_Click to set.
        If Login1.Visible = True Then
            Login1.Left = CInt(LoginPanel.Width / 2 - Login1.Width / 2)
            Login1.Top = CInt(LoginPanel.Height / 2 - Login1.Height / 2)
            UserName.Focus()
        End If
    End Sub

    Private Sub Lock1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BtnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGo.Click
        Dim xMODE As String
        Dim xPassword As String
        Dim xUsername As String
        Dim xFullName As String
        Dim xConnResult As DialogResult = DialogResult.None
        ' ClientID is spliced in as the schema name because parameters cannot carry identifiers.
        ' The user name and password go in as parameters and are matched against the stored
        ' PASSWORD text.
        Query = "SELECT * FROM `" & ClientID & "`.`login` WHERE (USER = @user AND PASSWORD = @password )"
        Try
            cn.Open()
            Dim COMM As New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
            COMM.Parameters.AddWithValue("@user", UserName.Text)
            COMM.Parameters.AddWithValue("@password", Password.Text)
            read = COMM.ExecuteReader()
            If read.HasRows Then
                While read.Read
                    ' If several rows match, the fields keep the values of the last row read.
                    TechID = Trim(read.Item("ID"))
                    xUsername = Trim(read.Item("USER"))
                    xPassword = Trim(read.Item("PASSWORD"))
                    xMODE = Trim(read.Item("MODE"))
                    xFullName = Trim(read.Item("USERNAME"))
                End While
            Else
                ' Each failure with Tries below 3 adds one. With Tries starting at 0, the fourth
                ' failure reaches Application.Exit.
                If Tries < 3 Then
                    Tries = Tries + 1
                Else
                    Application.Exit()
                End If
                MsgBox("User Name or Password incorrect, Please try again")
                UpdateLog(Mid(UserName.Text, 1, 10), TechID, 54)
                UserName.Text = ""
                Password.Text = ""
                UserName.Focus()
                ' Exit Sub inside Try still runs Finally, so cn is disposed on this path as well.
                Exit Sub
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            ' The button choice is only stored here. It is acted on after Finally, so the
            ' connection is disposed before any retry.
            xConnResult = MessageBox.Show("Cannot connect to database: " & _
               myerror.Message, "Error Connection", _
                MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        If xConnResult <> DialogResult.None Then
            ' Retry re-runs this whole handler through PerformClick, with the same text boxes.
            ' Cancel just leaves.
            If xConnResult = DialogResult.Retry Then BtnGo.PerformClick()
            Exit Sub
        End If
        ' The typed values are compared again with the stored ones in VB. MODE letters A, C, T and
        ' U map to Status 1 to 4. Any other MODE falls to the failure message and leaves the panel
        ' open.
        If UserName.Text = xUsername And Password.Text = xPassword And xMODE = "A" Then
            Status = 1
            Technician = xUsername
            Me.Text = "EasyLAB  [Logged in as -" & Technician & "]"
            LoginPanel.Hide()
        ElseIf UserName.Text = xUsername And Password.Text = xPassword And xMODE = "C" Then
            Status = 2
            Technician = xUsername
            Me.Text = "EasyLAB  [Logged in as -" & Technician & "]"
            LoginPanel.Hide()
        ElseIf UserName.Text = xUsername And Password.Text = xPassword And xMODE = "T" Then
            Status = 3
            Technician = xUsername
            Me.Text = "EasyLAB  [Logged in as -" & Technician & "]"
            LoginPanel.Hide()
        ElseIf UserName.Text = xUsername And Password.Text = xPassword And xMODE = "U" Then
            Status = 4
            Technician = xUsername
            Me.Text = "EasyLAB  [Logged in as -" & Technician & "]"
            LoginPanel.Hide()
        Else
            MsgBox("User Name or Password incorrect, Please try again")
            UpdateLog(Mid(UserName.Text, 1, 10), TechID, 54)
        End If

        ' A hidden panel is the only sign of success here, so code 52 is logged once per
        ' successful login.
        If LoginPanel.Visible = False Then
            UpdateLog(Mid(Technician, 1, 10), TechID, 52)
        End If


        ' Status 4 sets only ToolS1 and dtRpt. UserAdmin, Settings and the export item keep
        ' whatever state the previous login gave them.
        If Status = 4 Then
            ToolS1.Enabled = False
            dtRpt.Enabled = True
        ElseIf Status = 3 Then
            ToolS1.Enabled = True
            dtRpt.Enabled = True
            dtRpt.Enabled = True
            UserAdmin.Enabled = False
            Settings.Enabled = False
            EXPORTCUSTOMERDATAToolStripMenuItem.Enabled = False

        ElseIf Status = 2 Then
            ToolS1.Enabled = True
            dtRpt.Enabled = True
            UserAdmin.Enabled = False
            Settings.Enabled = False
            EXPORTCUSTOMERDATAToolStripMenuItem.Enabled = False

        ElseIf Status = 1 Then
            ToolS1.Enabled = True
            dtRpt.Enabled = True
            UserAdmin.Enabled = True
            Settings.Enabled = True
            EXPORTCUSTOMERDATAToolStripMenuItem.Enabled = True
        End If
        ' The password is cleared after every attempt that reaches this point. The user name is
        ' kept.
        Password.Text = ""
        ' Focus returns to the customer form's first field, chosen by CusStart: "title" (any case)
        ' picks CusTitle, and anything else picks CusName.
        If customer1.Visible = True Then
            If CusStart.ToLower = "title" Then
                customer1.CusTitle.Focus()
            Else
                customer1.CusName.Focus()
            End If
        End If

    End Sub

    Private Sub UserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UserName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Password.SelectAll()
            Password.Focus()
        End If
    End Sub

    Private Sub UserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserName.TextChanged

    End Sub

    Private Sub Password_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Password.GotFocus
    End Sub

    Private Sub Password_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Password.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the password box submits the form. Together with UserName_KeyDown, this
            ' lets a login be done from the keyboard.
            BtnGo.PerformClick()
        End If
    End Sub

    Private Sub Password_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Password.TextChanged

    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click
        DlgAbout.ShowDialog()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        verifyInput(UserName.Text, Password.Text)
    End Sub

    Private Sub UserAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserAdmin.Click
        FrmUsers.Show()
    End Sub

    Private Sub Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Settings.Click
        FrmSettings.Show()
        FrmSettings.BringToFront()
    End Sub
    Private Sub UpdateDrAndLocation()
        Dim autoList As New ArrayList
        Try
            cn.Open()
            If AutoSaveDoctors.ToLower = "yes" Then
                ' Only bills dated today are read, and names already in doctors are excluded. By
                ' SQL NOT IN rules, a NULL name in doctors makes the subquery exclude every row.
                Query = "SELECT DISTINCT DOCTOR   FROM " & ClientID & ".bill where DATE(Date) = DATE(NOW()) and doctor not in (select distinct `name` from  " & ClientID & ".doctors)"
                Dim COMM As New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
                read = COMM.ExecuteReader()
                If read.HasRows Then
                    While read.Read
                        ' DBNull and whitespace-only names are skipped, and the others are trimmed
                        ' before insertion.
                        If Not IsDBNull(read("Doctor")) Then
                            If Trim$(read.Item("Doctor")) <> "" Then
                                autoList.Add(Trim$(read.Item("Doctor")))
                            End If
                        End If
                    End While
                End If
                ' The reader is closed before the inserts because the MySQL connector allows only
                ' one open reader per connection.
                read.Close()
                For Each xDr In autoList
                    ' Each name is inserted as its own parameterised statement. A zero row count
                    ' shows a message but does not stop the loop.
                    Query = "INSERT INTO  `" & ClientID & "`.`doctors`(`Name`)" & "VALUES(@name)"
                    COMM = New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
                    COMM.Parameters.AddWithValue("@name", xDr)
                    Dim iRecord As Integer = COMM.ExecuteNonQuery()
                    If iRecord > 0 Then
                    Else
                        MsgBox("Record is not Inserted") 'If record is not inserted
                    End If
                Next
            End If
            If AutoSaveLocations.ToLower = "yes" Then
                Query = "SELECT DISTINCT Location   FROM " & ClientID & ".Customer where DATE(Date) = DATE(NOW()) and Location not in (select distinct `Location` from  " & ClientID & ".Location)"
                ' autoList is cleared so the doctor names gathered above are not inserted as
                ' locations.
                autoList.Clear()
                Dim COMM As New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
                read = COMM.ExecuteReader()
                If read.HasRows Then
                    While read.Read
                        If Not IsDBNull(read("Location")) Then
                            If Trim$(read.Item("Location")) <> "" Then
                                autoList.Add(Trim$(read.Item("Location")))
                            End If
                        End If
                    End While
                End If
                read.Close()
                For Each xLoc In autoList
                    Query = "INSERT INTO  `" & ClientID & "`.`Location`(`Location`)" & "VALUES(@location)"
                    COMM = New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
                    COMM.Parameters.AddWithValue("@location", xLoc)
                    Dim iRecord As Integer = COMM.ExecuteNonQuery()
                    If iRecord > 0 Then
                    Else
                        MsgBox("Record is not Inserted") 'If record is not inserted
                    End If
                Next
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            ' Unlike BtnGo_Click, the chosen button is ignored here, so Retry does not retry.
            MessageBox.Show("Cannot connect to database: " & _
               myerror.Message, "Error Connection", _
                MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tlsExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsExec.Click
        With FrmDrList
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            .Text = "Executives"
        End With
    End Sub

    Private Sub EditLabinfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditLabinfo.Click
        With FrmLabSettings
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnContinue.Click
        ExtendLicense()
    End Sub
End Class
