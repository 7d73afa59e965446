' Runs a doctor-booking screen: it lists active doctors from the client's cDoctors table, shows
' the chosen doctor's details and bookings from dbooking, and creates, moves, reassigns, cancels
' and marks bookings as visited. It also prints a booking chart, a patient sheet and a token slip.
' Most actions end in loadCDoctorsData, which rebuilds the grid. Clicking a grid row sets CusID
' and lblBookingID, and their TextChanged handlers pull in the patient and the booking. The Loaded
' flag decides whether a booking-ID change reloads that booking and whether toggling chkStatus
' writes to the database. The three connections and their readers are form fields shared by the
' methods.
Imports MySql.Data.MySqlClient
Imports System.IO

Public Class frmDrBooking
    ''' <summary>
    ''' Holds one grid row while it is built, in column order: token, patient name, formatted date,
    ''' patient ID, booking ID, fees, status. DGW1_CellClick reads cells 3 and 4, and the chart
    ''' printout reads cells 0 to 2, so this order must not change.
    ''' </summary>
    Private raw() As String

    Private Query As String
    Private Query1 As String
    Private Query2 As String
    ''' <summary>
    ''' Three connections are kept because a MySqlConnection allows only one open reader.
    ''' loadCDoctorsData holds read1 open on cn1 while it calls CheckVisitHistory, which therefore
    ''' uses cn2. loadBookingData holds read open on cn while it calls GetDRName, which therefore
    ''' uses cn1. The other database methods use cn.
    ''' </summary>
    Private cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Private cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Private cn2 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")

    Private read As MySqlDataReader
    Private read1 As MySqlDataReader
    Public CustID As String

    Private read2 As MySqlDataReader

    ''' <summary>
    ''' Each print handler resets these before drawing. The chart and the token slip set the top
    ''' margin to 0, and the patient sheet takes both margins from mdiform.
    ''' </summary>
    Private tMargin As Object = mdiform.TopMargin
    Private BMargin As Object = mdiform.BottomMargin
    Private FontName As String = mdiform.rptFontname
    Private HFontName As String = mdiform.rptFontname
    Private RXFontName As String = "Times New Roman"
    ''' <summary>
    ''' Sizes are derived from FontSize 10: NFont is 28 bold, pFont is 10, hFont is 16 bold, tFont
    ''' is 20 bold, sFont is 8, suFont is 8 bold and bFont is 10 bold.
    ''' </summary>
    Private RXFont As Font = New Font(RXFontName, 18)
    Private FontSize As Integer = 10
    Private NFont As Font = New Font(HFontName, FontSize + 18, FontStyle.Bold)
    Private pFont As Font = New Font(FontName, FontSize)
    Private hFont As Font = New Font(FontName, FontSize + 6, FontStyle.Bold)
    Private tFont As Font = New Font(FontName, FontSize + 10, FontStyle.Bold)
    Private sFont As Font = New Font(FontName, FontSize - 2)
    Private suFont As Font = New Font(FontName, FontSize - 2, FontStyle.Bold)
    Private bFont As Font = New Font(FontName, FontSize, FontStyle.Bold)
    Private uFont As Font = New Font(FontName, FontSize, FontStyle.Underline)
    ''' <summary>
    ''' Filled from the customer row by loadCData and loadBookingData. CustAge joins AGE and Month
    ''' with a space, and CusGenter is M or F. Both end up in the "(age/sex)" suffix of CusName.
    ''' </summary>
    Private CustAge, CusGenter As String
    ''' <summary>
    ''' Set only by loadCData and cleared at its start, so a patient ID with no customer row prints
    ''' a blank registration date on the patient sheet.
    ''' </summary>
    Private RegDate As String
    Private PageNumber As Integer

    ''' <summary>
    ''' Index of the first grid row to print on the next chart page. BtnPrint_Click resets it to 0,
    ''' and the chart PrintPage handler saves the row where a page filled up.
    ''' </summary>
    Private x As Integer = 0

    ''' <summary>
    ''' While False, lblBookingID changes only toggle btnCancel and chkStatus changes write nothing.
    ''' loadBookingData clears it while it fills the controls, so its own control changes cause no
    ''' database writes or recursive loads. Grid clicks and the end of loadBookingData set it to
    ''' True.
    ''' </summary>
    Private Loaded As Boolean

    Public Sub New()
        InitializeComponent()
        ' Set before the window is made, as customer1 does: set first in Load, the first window stays
        ' behind after Close and still takes paint and mouse messages.
        MdiParent = mdiform
    End Sub

    Private Sub frmDrBooking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        ' Places the child window at the top-left of the MDI client area.
        Me.Left = 0
        Me.Top = 0

        loadCDoctors()
    End Sub

    ''' <summary>
    ''' Fills the doctor combo with trimmed names of doctors whose Status is '1'. The selected text
    ''' is later the only key used to find the doctor's row in loadCDoctorsData.
    ''' </summary>
    Private Sub loadCDoctors()
        CboDr.Items.Clear()
        ' mdiform.ClientID names the database that every table in this form is read from or
        ' written to.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`cDoctors` where `Status`='1';"

        Dim objCmd As MySqlCommand
        Try
            cn.Open()
            objCmd = New MySqlCommand(Query, cn)
            read = objCmd.ExecuteReader

            If read.HasRows Then
                Do While read.Read
                    CboDr.Items.Add(Trim(read.Item("NAME")))
                Loop
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works in two phases on cn1. It first copies the named doctor's details into the labels and
    ''' takes the doctor ID. It then loads that doctor's bookings under the active filter into DGW1,
    ''' sums the fees of visited rows into lblTotal and highlights some unvisited rows.
    ''' </summary>
    Private Sub loadCDoctorsData(ByVal DrName As String)
        Dim DID As String = ""
        Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`cDoctors` where `Name`=@Name;"

        Dim objCmd As MySqlCommand
        Dim TotalAmount As Decimal
        Try
            cn1.Open()
            objCmd = New MySqlCommand(Query1, cn1)
            objCmd.Parameters.AddWithValue("@Name", DrName)
            read1 = objCmd.ExecuteReader

            ' If several doctors share the name, the last row read wins. If none match, DID stays
            ' empty, the labels keep their previous values, and the booking query matches DID =
            ' "".
            If read1.HasRows Then
                Do While read1.Read
                    lblVtime.Text = Trim(read1.Item("CTime"))
                    lblVdays.Text = Trim(read1.Item("CDays"))
                    txtfee.Text = Trim(read1.Item("CFees"))
                    lblDegree.Text = Trim(read1.Item("Degree"))
                    lblDept.Text = Trim(read1.Item("Dept"))
                    lblRegNo.Text = Trim(read1.Item("RegNo"))
                    DID = Trim(read1.Item("ID"))
                    lblDID.Text = DID
                    LblRoom.Text = Trim(read1.Item("CRoom"))
                    ' FCDays is the day count that CheckVisitHistory uses for its look-back window
                    ' and that the patient sheet adds to the visit date to get the validity date.
                    lblInterval.Text = read1.Item("FCDays")
                Loop
            End If
            ' The first reader must be closed before cn1 can run the booking query.
            read1.Close()
            DGW1.Rows.Clear()
            ' The filters are tested in this order and the first checked one wins. chkDate matches
            ' one calendar day by comparing day-month-year strings, chk10Days takes everything
            ' after the start of the day 10 days before dtVDate with no upper bound, and chkMonth
            ' matches dtpMonth's month and year. With none checked, bookings from today onward are
            ' shown.
            If chkDate.Checked = True Then
                Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `DID` =@DID and   date_format(`Date`, _utf8'%d-%b-%Y')= '" & Format(dtVDate.Value, "dd-MMM-yyyy") & "' ORDER BY `TNO` ASC  ;"
            ElseIf chk10Days.Checked = True Then
                Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `DID` =@DID and   `date` > date('" & Format(dtVDate.Value, "yyyy-MM-dd") & "')  - INTERVAL 10 DAY ORDER BY `TNO` ASC  ;"
            ElseIf chkMonth.Checked = True Then
                Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `DID` =@DID and date_format(`Date`, _utf8'%b-%Y') = '" & Format(dtpMonth.Value, "MMM-yyyy") & "' ORDER BY  `Date` ASC  ;"
            Else
                ' CAST(NOW() AS DATE) is midnight today, so bookings earlier today are still
                ' listed.
                Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `DID` =@DID and `Date` >= (CAST(NOW() AS DATE))  ORDER BY  `Date` ASC  ;"
            End If
            Dim Visited As Integer
            objCmd = New MySqlCommand(Query1, cn1)
            objCmd.Parameters.AddWithValue("@DID", DID)
            TotalAmount = 0
            read1 = objCmd.ExecuteReader
            If read1.HasRows Then
                Do While read1.Read

                    If read1.Item("Status") = "Y" Then
                        Visited += 1
                    End If

                    raw = New String() {read1.Item("tno"), read1.Item("CNAME"), Format(read1.Item("Date"), "dd-MMM-yyyy hh:mm tt"), read1.Item("CID"), read1.Item("ID"), read1.Item("Fees"), read1.Item("Status")}
                    If read1.Item("Status") = "Y" Then
                        ' Only visited rows ("Y") add to the total. For example, rows with fees
                        ' 200 (Y), 200 (Y) and 150 (N) give 400.
                        TotalAmount = TotalAmount + read1.Item("Fees")
                    End If
                    DGW1.Rows.Add(raw)
                    ' Each unvisited row costs one extra query on cn2. A row turns DeepSkyBlue
                    ' when the same patient has another visited booking with this doctor inside
                    ' the interval window.
                    If read1.Item("Status") <> "Y" Then
                        If CheckVisitHistory(DID, read1.Item("CID"), CDate(read1.Item("Date")), read1.Item("ID"), lblInterval.Text) = True Then
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DeepSkyBlue
                        End If
                    End If
                Loop
            End If
            ' Set on every load, so with no matching bookings the label shows 0.
            lblTotal.Text = TotalAmount
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when some other booking (different ID) for the same doctor and patient has
    ''' Status 'Y' and a Date later than the start of the day that is Interval days before
    ''' ThisDate's day. The window has no upper bound, so later visits also count. With Interval 7,
    ''' a visit on any day from 7 days before ThisDate onward matches. On a database error it shows
    ''' a message and returns False.
    ''' </summary>
    Private Function CheckVisitHistory(ByVal DoctorID As String, ByVal PatientID As String, ByVal ThisDate As Date, ByVal ThisID As String, ByVal Interval As String) As Boolean
        CheckVisitHistory = False
        Query2 = "SELECT `ID` FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `DID` =@DoctorID and  `CID` =@PatientID and `Date` > date('" & Format(ThisDate, "yyyy-MM-dd") & "')  - INTERVAL @Interval DAY and `ID`<> @ThisID and `Status`='Y';"
        Try
            Dim objCmd1 As MySqlCommand
            cn2.Open()
            objCmd1 = New MySqlCommand(Query2, cn2)
            objCmd1.Parameters.AddWithValue("@DoctorID", DoctorID)
            objCmd1.Parameters.AddWithValue("@PatientID", PatientID)
            objCmd1.Parameters.AddWithValue("@Interval", Interval)
            objCmd1.Parameters.AddWithValue("@ThisID", ThisID)
            read2 = objCmd1.ExecuteReader
            ' Only whether a row exists matters, so no rows are read.
            If read2.HasRows Then
                CheckVisitHistory = True
            Else
                CheckVisitHistory = False
            End If
            cn2.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn2.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Maps a doctor ID to its trimmed name. Returns "" when no row matches or on error, and the
    ''' last row wins if several match.
    ''' </summary>
    Private Function GetDRName(ByVal DID As String) As String
        GetDRName = ""

        Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`cDoctors` where `ID`=@ID;"

        Dim objCmd As MySqlCommand
        Try
            cn1.Open()
            objCmd = New MySqlCommand(Query1, cn1)
            objCmd.Parameters.AddWithValue("@ID", DID)
            read1 = objCmd.ExecuteReader

            If read1.HasRows Then
                Do While read1.Read
                    GetDRName = Trim(read1.Item("Name"))
                Loop
            End If
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads one patient into the form, then, unless chkToken is checked, finds that patient's
    ''' upcoming booking. With a name N, AGE a and Month m, CusName becomes "N (a m/M)" or "N (a
    ''' m/F)".
    ''' </summary>
    Private Sub loadCData(ByVal cid As String)
        RegDate = ""
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`customer` WHERE `CID` =@CID;"

        Dim objCmd As MySqlCommand
        Try
            cn.Open()
            objCmd = New MySqlCommand(Query, cn)
            objCmd.Parameters.AddWithValue("@CID", cid)
            read = objCmd.ExecuteReader

            If read.HasRows Then
                Do While read.Read
                    ' Under VB's loose conversion, the trimmed Sex text is turned into a Boolean.
                    ' A value that converts to True, such as "1" or "True", gives M, and any other
                    ' convertible value gives F.
                    If Trim(read.Item("Sex")) = True Then
                        CusGenter = "M"
                    Else
                        CusGenter = "F"
                    End If
                    CustAge = Trim(read.Item("AGE")) & " " & Trim(read.Item("Month"))
                    txtTel.Text = Trim(read.Item("Phone"))
                    RegDate = Format(read.Item("Date"), "dd-MMM-yyyy")
                    CusName.Text = Trim(read.Item("NAME")) & " (" & CustAge & "/" & CusGenter & ")"
                Loop

                ' A checked chkToken keeps the current token, so that an existing booking can be
                ' moved to this patient by the CID/CName update in btnBook_Click.
                If Me.chkToken.Checked = False Then
                    txtTocken.Text = ""
                End If
            Else
                CusName.Text = ""
                txtTel.Text = ""
                If Me.chkToken.Checked = False Then
                    txtTocken.Text = ""
                End If
            End If
            read.Close()

            ' Takes the ID of the last row read among the patient's bookings from today onward.
            ' There is no ORDER BY, so with several bookings the server's row order decides which
            ' one wins. With no rows, Status stays Nothing and the label becomes empty. Setting
            ' lblBookingID enables Cancel and, if Loaded is True, loads that booking.
            If Me.chkToken.Checked = False Then
                Dim Status As String
                Query = "SELECT * FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `CID` =@CID and `Date` >= (CAST(NOW() AS DATE));"
                objCmd = New MySqlCommand(Query, cn)
                objCmd.Parameters.AddWithValue("@CID", cid)
                read = objCmd.ExecuteReader
                If read.HasRows Then
                    Do While read.Read
                        Status = Trim(read.Item("ID"))
                    Loop
                End If
                lblBookingID.Text = Status
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from one booking, then from its patient, then sets the fee-status label. The
    ''' order of assignments matters because several of them fire change handlers: the date change
    ''' clears the token, and the doctor change clears the booking ID and reloads the grid. The
    ''' token, ID, fees and status are therefore set after those.
    ''' </summary>
    Private Sub loadBookingData(ByVal bid As String)
        cn.Close()
        Dim DrID As String = ""
        ' Kept False until the end, so the chkStatus assignment below writes nothing and the
        ' lblBookingID assignment does not re-enter this method.
        Loaded = False

        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `ID` =@ID order by `date` ASC;"

        Dim objCmd As MySqlCommand
        Try
            cn.Open()
            objCmd = New MySqlCommand(Query, cn)
            objCmd.Parameters.AddWithValue("@ID", bid)
            read = objCmd.ExecuteReader

            If read.HasRows Then
                Do While read.Read
                    CusID.Text = Trim(read.Item("CID"))
                    ' The trimmed text is converted to a Date by VB. dtVDate_ValueChanged then
                    ' clears txtTocken, which is why the token is filled later in this loop.
                    dtVDate.Value = Trim(read.Item("date"))
                    ' Setting the combo text runs CboDr_TextChanged, which reloads the doctor's
                    ' details and grid and refreshes lblInterval for the history check below.
                    CboDr.Text = GetDRName(Trim(read.Item("DID")))
                    ' The doctor change handler clears the booking ID, so it is set again here.
                    lblBookingID.Text = bid
                    DrID = Trim(read.Item("DID"))
                    txtTocken.Text = Trim(read.Item("tno"))
                    txtfee.Text = Trim(read.Item("Fees"))
                    If Trim(read.Item("Status")) = "Y" Then
                        chkStatus.Checked = True
                    Else
                        chkStatus.Checked = False
                    End If
                Loop
                ' Focus moves to the billing button only when the booking was found.
                btnBilling.Focus()
            End If
            read.Close()
            ' Reads the patient again using the CusID just set, filling the same fields as
            ' loadCData except RegDate.
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`customer` WHERE `CID` =@CID;"
            objCmd = New MySqlCommand(Query, cn)
            objCmd.Parameters.AddWithValue("@CID", CusID.Text)
            read = objCmd.ExecuteReader

            If read.HasRows Then
                Do While read.Read
                    If Trim(read.Item("Sex")) = True Then
                        CusGenter = "M"
                    Else
                        CusGenter = "F"
                    End If
                    CustAge = Trim(read.Item("AGE")) & " " & Trim(read.Item("Month"))
                    txtTel.Text = Trim(read.Item("Phone"))
                    CusName.Text = Trim(read.Item("NAME")) & " (" & CustAge & "/" & CusGenter & ")"
                Loop
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

        Loaded = True
        ' Excludes this booking by its ID and uses its own doctor, date and the doctor's interval.
        If CheckVisitHistory(DrID, CusID.Text, dtVDate.Value, bid, lblInterval.Text) = True Then
            lblFeeStatus.Text = "For Review, No CF Needed"
        Else
            lblFeeStatus.Text = ""
        End If
    End Sub

    Private Sub CusID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusID.KeyDown

    End Sub

    Private Sub CusID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CusID.TextChanged
        ' Runs on every text change, including each keystroke and each programmatic assignment
        ' from a grid click or a booking load.
        loadCData(CusID.Text)
    End Sub

    Private Sub CboDr_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDr.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Returns the next token for a doctor on a day, matching the day as a day-month-year string.
    ''' With existing tokens 1, 2 and 5 it returns "6". With no bookings, MAX gives NULL and the
    ''' initial "1" stays. The return type is not declared, so it returns Object.
    ''' </summary>
    Private Function GetNextTocken(ByVal DID As String, ByVal BDate As String)
        GetNextTocken = "1"
        Query = "SELECT max(`TNO`)+1 as `NTNO` FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `DID` =@DID and date_format(`Date`, _utf8'%d-%b-%Y')=@BDate;"

        Dim objCmd As MySqlCommand
        Try
            cn.Open()
            objCmd = New MySqlCommand(Query, cn)
            objCmd.Parameters.AddWithValue("@DID", DID)
            objCmd.Parameters.AddWithValue("@BDate", BDate)
            read = objCmd.ExecuteReader

            If read.HasRows Then
                Do While read.Read
                    If IsDBNull(read.Item("NTNO")) = False Then
                        GetNextTocken = Trim(read.Item("NTNO"))
                    End If
                Loop
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Needs a patient ID, a patient name and a doctor. An empty token box inserts a new booking
    ''' with the next token. A token with chkToken checked moves that booking to the current
    ''' patient. A token with chkToken unchecked updates the booking's date, doctor and fees.
    ''' </summary>
    Private Sub btnBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBook.Click
        If CusID.Text = "" Or CusName.Text = "" Or CboDr.Text = "" Then
            Exit Sub
        End If

        ' For a booking not yet visited, a visited booking within the doctor's interval sets the
        ' fee to 0.00 before it is saved.
        If chkStatus.Checked = False Then
            If CheckVisitHistory(lblDID.Text, CusID.Text, dtVDate.Value, lblBookingID.Text, lblInterval.Text) = True Then
                lblFeeStatus.Text = "For Review, No CF Needed"
                txtfee.Text = "0.00"
            Else
                lblFeeStatus.Text = ""
            End If
        Else
            lblFeeStatus.Text = ""
        End If

        Dim tocken As String = "1"
        ' Computed for every save, but only the INSERT uses it.
        tocken = GetNextTocken(lblDID.Text, dtVDate.Value.ToString("dd-MMM-yyyy"))
        If txtTocken.Text <> "" Then
            If chkToken.Checked = True Then
                Query = "UPDATE `" & mdiform.ClientID & "`.`dbooking` SET `CID` =@CID, `CName`= @CName"
                Query = Query & " WHERE `ID` = @ID;"
            Else
                ' TNO is not changed, so a booking moved to another day or doctor keeps its old
                ' token number.
                Query = "UPDATE `" & mdiform.ClientID & "`.`dbooking` SET `Date` ='" & Format(dtVDate.Value, "yyyy-MM-dd H:mm:ss") & "', `DID`= @DID, `Fees`= @Fees"
                Query = Query & " WHERE `ID` = @ID;"
            End If
        Else
            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`dbooking`(`Date`,`TNO`,`CNAME`,`CID`,`DID`,`Fees`)VALUES('"
            Query = Query & Format(dtVDate.Value, "yyyy-MM-dd H:mm:ss") & "',@TNO,@CName,@CID,@DID,@Fees)"
        End If

        Dim objCmd As MySqlCommand
        Try
            cn.Open()
            objCmd = New MySqlCommand(Query, cn)
            ' All six parameters are added whichever statement was built, and each statement uses
            ' only some of them.
            objCmd.Parameters.AddWithValue("@CID", CusID.Text)
            objCmd.Parameters.AddWithValue("@CName", CusName.Text)
            objCmd.Parameters.AddWithValue("@ID", lblBookingID.Text)
            objCmd.Parameters.AddWithValue("@DID", lblDID.Text)
            objCmd.Parameters.AddWithValue("@Fees", txtfee.Text)
            objCmd.Parameters.AddWithValue("@TNO", tocken)
            Dim n As Integer
            n = objCmd.ExecuteNonQuery()
            If n > 0 Then
                ' Only an insert leaves the token box empty before this point. The new token and
                ' the new row's ID are shown, and setting lblBookingID runs its handler.
                If txtTocken.Text = "" Then
                    txtTocken.Text = tocken
                    lblBookingID.Text = objCmd.LastInsertedId.ToString()
                End If
                ' Book stays disabled until a date change or a grid click enables it again.
                chkToken.Checked = False
                btnBook.Enabled = False
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The grid is reloaded whether or not the save succeeded.
        loadCDoctorsData(CboDr.Text)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub CboDr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDr.TextChanged
        ' Clearing both makes the next Book an insert and disables Cancel. This also runs when
        ' loadBookingData sets the combo text.
        txtTocken.Text = ""
        lblBookingID.Text = ""
        loadCDoctorsData(CboDr.Text)
    End Sub

    Private Sub dtVDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtVDate.ValueChanged
        ' An empty token turns the next Book into an insert of a new booking.
        txtTocken.Text = ""
        btnBook.Enabled = True
    End Sub

    Private Sub DGW1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellClick
        ' Errors are ignored here, for example when there is no current row.
        On Error Resume Next
        Loaded = True
        ' Setting CusID runs loadCData, which may put the patient's upcoming booking ID in
        ' lblBookingID. The next line then replaces it with the clicked row's ID, and because
        ' Loaded is True, that row's booking is loaded.
        CusID.Text = DGW1.CurrentRow.Cells(3).Value
        lblBookingID.Text = DGW1.CurrentRow.Cells(4).Value
        btnBook.Enabled = True

    End Sub

    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Matches on the exact date-time to the second, the doctor and the token. LIMIT 1 removes at
        ' most one row, so dtVDate must still hold the loaded booking's time.
        Query = "DELETE FROM `" & mdiform.ClientID & "`.`dbooking` WHERE `Date` ='" & Format(dtVDate.Value, "yyyy-MM-dd H:mm:ss") & "' and `DID`= @DID and `TNO`= @TNO limit 1"

        Dim objCmd As MySqlCommand
        Try
            cn.Open()
            objCmd = New MySqlCommand(Query, cn)
            objCmd.Parameters.AddWithValue("@TNO", txtTocken.Text)
            objCmd.Parameters.AddWithValue("@DID", lblDID.Text)
            Dim n As Integer
            n = objCmd.ExecuteNonQuery()
            If n > 0 Then
                MsgBox("Booking Has Been Cancelled")
                txtTocken.Text = ""
                lblBookingID.Text = ""
                ' Clearing the ID disables Cancel, and the reload drops the deleted row from the
                ' grid.
                loadCDoctorsData(CboDr.Text)
            Else
                MsgBox("Unable to Cancel the Booking Due to Error. Please try after restarting Software")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub chkDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDate.CheckedChanged
        ' Each filter change clears the selected booking and rebuilds the grid under the new
        ' filter.
        txtTocken.Text = ""
        lblBookingID.Text = ""
        loadCDoctorsData(CboDr.Text)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MsgBox("   This Advanced Feature Not Availiable." & vbCrLf & _
                          "   Please Upgrade The Software To Get This Feature" & vbCrLf & vbCrLf & "   Contact : 555 010 0100, 555 010 0101", _
                          MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
    End Sub

    Private Sub lblBookingID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBookingID.Click

    End Sub

    ''' <summary>
    ''' Every change to the booking ID passes through here. A non-empty ID enables Cancel and, when
    ''' Loaded is True, loads that booking, while an empty ID disables Cancel.
    ''' </summary>
    Private Sub lblBookingID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBookingID.TextChanged
        If lblBookingID.Text <> "" Then
            btnCancel.Enabled = True
            If Loaded = True Then
                loadBookingData(lblBookingID.Text)
            End If
        Else
            btnCancel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Draws one page of the booking chart and is called again while HasMorePages is True. Text is
    ''' centred on a 600-unit line as 300 minus half the measured width, so a 200-wide title starts
    ''' at 200. The frame runs from x 40 to 520.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        tMargin = 0 : BMargin = 0
        PageNumber += 1
        Dim l As Single
        l = Convert.ToSingle(CSng(600 * 0.5) - e.Graphics.MeasureString(mdiform.LabName, NFont).Width / 2)
        e.Graphics.DrawString(mdiform.LabName, NFont, Brushes.Black, l, CSng(tMargin))
        l = Convert.ToSingle(CSng(600 * 0.5) - e.Graphics.MeasureString(mdiform.LabAddress, pFont).Width / 2)
        e.Graphics.DrawString(mdiform.LabAddress, pFont, Brushes.Black, l, CSng(tMargin + 25))
        l = Convert.ToSingle(CSng(600 * 0.5) - e.Graphics.MeasureString(mdiform.LabTel, pFont).Width / 2)
        e.Graphics.DrawString(mdiform.LabTel, pFont, Brushes.Black, l, CSng(tMargin + 45))
        e.Graphics.DrawRectangle(Pens.Black, 40, tMargin + 70, 480, 655)

        l = Convert.ToSingle(CSng(600 * 0.5) - e.Graphics.MeasureString("DOCTOR BOOKING CHART", hFont).Width / 2)
        e.Graphics.DrawString("DOCTOR BOOKING CHART", hFont, Brushes.Black, l, CSng(tMargin + 70))
        e.Graphics.DrawLine(Pens.Black, 40, tMargin + 95, 520, tMargin + 95)

        e.Graphics.DrawString("Doctor Name", pFont, Brushes.Black, 60.0F, CSng(tMargin + 100))
        e.Graphics.DrawString(":", pFont, Brushes.Black, 140.0F, CSng(tMargin + 100))
        e.Graphics.DrawString(CboDr.Text, pFont, Brushes.Black, 160.0F, CSng(tMargin + 100))
        e.Graphics.DrawString("FEES", pFont, Brushes.Black, 410.0F, CSng(tMargin + 100))
        e.Graphics.DrawString(":", pFont, Brushes.Black, 440.0F, CSng(tMargin + 100))
        e.Graphics.DrawString("Rs." & txtfee.Text, bFont, Brushes.Black, 450.0F, CSng(tMargin + 100))
        e.Graphics.DrawString("Visiting Time", pFont, Brushes.Black, 60.0F, CSng(tMargin + 120))
        e.Graphics.DrawString(":", pFont, Brushes.Black, 140.0F, CSng(tMargin + 120))
        e.Graphics.DrawString(lblVtime.Text, pFont, Brushes.Black, 160.0F, CSng(tMargin + 120))

        e.Graphics.DrawString("Visiting Days", pFont, Brushes.Black, 60.0F, CSng(tMargin + 140))
        e.Graphics.DrawString(":", pFont, Brushes.Black, 140.0F, CSng(tMargin + 140))
        e.Graphics.DrawString(lblVdays.Text, pFont, Brushes.Black, 160.0F, CSng(tMargin + 140))

        e.Graphics.DrawLine(Pens.Black, 40, tMargin + 160, 520, tMargin + 160)
        e.Graphics.DrawString("TOKEN      PATIENT NAME                                    CONSULTATION TIME", bFont, Brushes.Black, 40.0F, CSng(tMargin + 160))
        e.Graphics.DrawLine(Pens.Black, 40, tMargin + 180, 520, tMargin + 180)
        Dim Ypos, inc As Integer
        Dim PrintRow As Integer = 0
        Ypos = tMargin + 170
        ' Row spacing depends on the row count: under 6 rows gives 30, 7 to 9 gives 25, and 11 to
        ' 29 gives 20. Exactly 6, exactly 10 and 30 or more fall to the final branch and get 30.
        If DGW1.RowCount < 6 Then
            inc = 30
        ElseIf DGW1.RowCount > 6 And DGW1.RowCount < 10 Then
            inc = 25
        ElseIf DGW1.RowCount > 10 And DGW1.RowCount < 30 Then
            inc = 20
        Else
            inc = 30
        End If

        ' Ypos grows before each row is drawn, so the first row sits at 170 + inc. With inc 20, a
        ' page holds 27 rows, the last at 710. With inc 30, a page holds 18 rows. When the page is
        ' full, the index of the next row is saved in x and another page is requested.
        For RowFailIndex As Integer = x To DGW1.RowCount - 1

            If Ypos >= 700 Then
                x = RowFailIndex ' Save your current rowindex.
                e.HasMorePages = True
                Exit For
            Else

                e.HasMorePages = False

                PrintRow += 1

                Ypos += inc

                e.Graphics.DrawString(DGW1.Rows(RowFailIndex).Cells(0).Value, pFont, Brushes.Black, CSng(50), CSng(Ypos))
                e.Graphics.DrawString(DGW1.Rows(RowFailIndex).Cells(1).Value, pFont, Brushes.Black, CSng(100), CSng(Ypos))
                e.Graphics.DrawString(DGW1.Rows(RowFailIndex).Cells(2).Value, pFont, Brushes.Black, CSng(350), CSng(Ypos))
            End If
        Next


        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        ' Resetting x makes the chart start again from the first grid row.
        x = 0
        Me.PrintDocument1.PrinterSettings.PrinterName = mdiform.BillPrinter
        ' The A5 size is used only if the printer lists a paper with that exact name. Otherwise
        ' the default paper stays.
        For j As Integer = 0 To PrintDocument1.PrinterSettings.PaperSizes.Count - 1
            If PrintDocument1.PrinterSettings.PaperSizes.Item(j).PaperName = "A5" Then
                PrintDocument1.DefaultPageSettings.PaperSize = PrintDocument1.PrinterSettings.PaperSizes.Item(j)
                Exit For
            End If
        Next
        PrintDocument1.DefaultPageSettings.Landscape = False
        Me.PrintDocument1.Print()
    End Sub

    Private Sub chkMonth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMonth.CheckedChanged
        txtTocken.Text = ""
        lblBookingID.Text = ""
        loadCDoctorsData(CboDr.Text)
    End Sub

    Private Sub BtnQuote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuote.Click
        ' The patient sheet prints only when a patient and a token are present. It uses
        ' PrintDocument2's current printer with A4 paper if that name is found.
        If CusID.Text <> "" And txtTocken.Text <> "" Then
            For j As Integer = 0 To PrintDocument2.PrinterSettings.PaperSizes.Count - 1
                If PrintDocument2.PrinterSettings.PaperSizes.Item(j).PaperName = "A4" Then
                    PrintDocument2.DefaultPageSettings.PaperSize = PrintDocument2.PrinterSettings.PaperSizes.Item(j)
                    Exit For
                End If
            Next
            PrintDocument2.DefaultPageSettings.Landscape = False
            Me.PrintDocument2.Print()
        End If
    End Sub

    ''' <summary>
    ''' Prints the patient sheet header: ID, name and doctor on the left, and registration date,
    ''' visit date and validity on the right, followed by empty boxes for weight, temperature and
    ''' BP. Nothing is drawn when CusName is empty.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        tMargin = mdiform.TopMargin : BMargin = mdiform.BottomMargin

        If CusName.Text <> "" Then
            e.Graphics.DrawString("ID No", pFont, Brushes.Black, 40.0F, CSng(tMargin))
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 40.0F, CSng(tMargin + 20))
            e.Graphics.DrawString(":", pFont, Brushes.Black, 100.0F, CSng(tMargin))
            e.Graphics.DrawString(":", pFont, Brushes.Black, 100.0F, CSng(tMargin + 20))
            e.Graphics.DrawString("Doctor", pFont, Brushes.Black, 40.0F, CSng(tMargin + 40))
            e.Graphics.DrawString(":", pFont, Brushes.Black, 100.0F, CSng(tMargin + 40))

            ' A checked chkblank prints only the captions, leaving the values blank.
            If chkblank.Checked = False Then
                e.Graphics.DrawString(CusID.Text, bFont, Brushes.Black, 120.0F, CSng(tMargin))
                e.Graphics.DrawString(CusName.Text, bFont, Brushes.Black, 120.0F, CSng(tMargin + 20))
                e.Graphics.DrawString("Dr." & CboDr.Text, bFont, Brushes.Black, 120.0F, CSng(tMargin + 40))
                e.Graphics.DrawString(RegDate, pFont, Brushes.Black, 680.0F, CSng(tMargin))
                e.Graphics.DrawString(Format(dtVDate.Value, "dd-MMM-yyyy"), pFont, Brushes.Black, 680.0F, CSng(tMargin + 20))
                ' The validity date is the visit date plus the doctor's interval in days. Val("7")
                ' adds 7, while an empty interval gives 0, so validity equals the visit date.
                e.Graphics.DrawString(Format(dtVDate.Value.AddDays(Val(lblInterval.Text)), "dd-MMM-yyyy"), pFont, Brushes.Black, 680.0F, CSng(tMargin + 40))
            End If

            e.Graphics.DrawString("Date", pFont, Brushes.Black, 570.0F, CSng(tMargin + 20))
            e.Graphics.DrawString(":", pFont, Brushes.Black, 660.0F, CSng(tMargin))
            e.Graphics.DrawString("Reg. Date", pFont, Brushes.Black, 570.0F, CSng(tMargin))
            e.Graphics.DrawString(":", pFont, Brushes.Black, 660.0F, CSng(tMargin + 20))
            e.Graphics.DrawString("Validity", pFont, Brushes.Black, 570.0F, CSng(tMargin + 40))
            e.Graphics.DrawString(":", pFont, Brushes.Black, 660.0F, CSng(tMargin + 40))

            e.Graphics.DrawLine(Pens.Black, 10, tMargin + 70, 800, tMargin + 70)

            e.Graphics.DrawRectangle(Pens.Black, 10, tMargin + 90, 170, 30)
            e.Graphics.DrawString("Weight ", suFont, Brushes.Black, 15.0F, CSng(tMargin + 95))
            e.Graphics.DrawString(":", suFont, Brushes.Black, 60.0F, CSng(tMargin + 95))
            e.Graphics.DrawString("kg", suFont, Brushes.Black, 130.0F, CSng(tMargin + 95))
            e.Graphics.DrawRectangle(Pens.Black, 10, tMargin + 130, 170, 30)
            e.Graphics.DrawString("Temp ", suFont, Brushes.Black, 15.0F, CSng(tMargin + 135))
            e.Graphics.DrawString(":", suFont, Brushes.Black, 60.0F, CSng(tMargin + 135))
            e.Graphics.DrawString("F", suFont, Brushes.Black, 130.0F, CSng(tMargin + 135))
            e.Graphics.DrawRectangle(Pens.Black, 10, tMargin + 170, 170, 30)
            e.Graphics.DrawString("BP ", suFont, Brushes.Black, 15.0F, CSng(tMargin + 175))
            e.Graphics.DrawString(":", suFont, Brushes.Black, 60.0F, CSng(tMargin + 175))
            e.Graphics.DrawString("mm/Hg", suFont, Brushes.Black, 130.0F, CSng(tMargin + 175))

            e.Graphics.PageUnit = GraphicsUnit.Inch

        End If
    End Sub

    ''' <summary>
    ''' Writes 'Y' or 'N' to the selected booking. Nothing happens when no token is shown or while
    ''' loadBookingData is filling the form. Status comes only from these two literals.
    ''' </summary>
    Private Sub chkStatus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatus.CheckedChanged
        If txtTocken.Text <> "" Then
            Dim Status As String
            If Loaded = False Then
                Exit Sub
            End If

            If chkStatus.Checked = True Then
                Status = "Y"
            Else
                Status = "N"
            End If

            Query = "UPDATE  `" & mdiform.ClientID & "`.`dbooking` SET `Status`='" & Status & "' Where `ID`=@ID;"
            Dim objCmd As MySqlCommand
            Try
                cn.Open()
                objCmd = New MySqlCommand(Query, cn)
                objCmd.Parameters.AddWithValue("@ID", lblBookingID.Text)

                Dim n As Integer
                n = objCmd.ExecuteNonQuery()
                If n > 0 Then
                Else
                    MsgBox("Record is not updated")
                End If
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try

            ' The reload refreshes the total, which counts only visited rows, and the row
            ' highlights.
            loadCDoctorsData(CboDr.Text)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub CusName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusName.KeyDown

    End Sub

    Private Sub chk10Days_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk10Days.CheckedChanged
        txtTocken.Text = ""
        lblBookingID.Text = ""
        loadCDoctorsData(CboDr.Text)
    End Sub

    Private Sub btnToken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToken.Click
        ' A token slip prints only for a selected token, on the bill printer with A5 paper if
        ' available.
        If txtTocken.Text <> "" Then
            Me.PrintDocument3.PrinterSettings.PrinterName = mdiform.BillPrinter
            For j As Integer = 0 To PrintDocument3.PrinterSettings.PaperSizes.Count - 1
                If PrintDocument3.PrinterSettings.PaperSizes.Item(j).PaperName = "A5" Then
                    PrintDocument3.DefaultPageSettings.PaperSize = PrintDocument3.PrinterSettings.PaperSizes.Item(j)
                    Exit For
                End If
            Next
            PrintDocument3.DefaultPageSettings.Landscape = False
            Me.PrintDocument3.Print()
        Else
            MsgBox("Please Select the token to Print", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Draws the token slip centred on a 300-unit line as 150 minus half the measured width. The
    ''' name and doctor lines start at 0 when they are wider than 300.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        tMargin = 0
        Dim l As Single
        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("OP ", NFont).Width / 2)
        e.Graphics.DrawString("OP", NFont, Brushes.Black, l, CSng(tMargin))
        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("_________________________________", bFont).Width / 2)
        e.Graphics.DrawString("_________________________________", bFont, Brushes.Black, l, CSng(tMargin + 12))

        ' Shifts everything below the title block down by 35.
        tMargin = tMargin + 35
        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("PID :  " & CusID.Text, bFont).Width / 2)
        e.Graphics.DrawString("PID :  " & CusID.Text, bFont, Brushes.Black, l, CSng(tMargin))
        ' Bcc1's output for the patient ID is saved to a file, drawn at 200 by 50, and then
        ' deleted. The image is disposed first because Image.FromFile keeps the file open until
        ' disposal, which would make the delete fail.
        Bcc1.Data = CusID.Text
        Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
        Dim PrimaryCIDimage As Image = Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
        e.Graphics.DrawImage(PrimaryCIDimage, 40, tMargin + 25, 200, 50)
        PrimaryCIDimage.Dispose()
        File.Delete(Application.UserAppDataPath & "\SampleID.jpg")

        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString(CusName.Text, bFont).Width / 2)
        If l < 0 Then
            e.Graphics.DrawString(CusName.Text, bFont, Brushes.Black, 0, CSng(tMargin + 80))
        Else
            e.Graphics.DrawString(CusName.Text, bFont, Brushes.Black, l, CSng(tMargin + 80))
        End If

        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("TOKEN NO", bFont).Width / 2)
        e.Graphics.DrawString("TOKEN NO", bFont, Brushes.Black, l, CSng(tMargin + 100))

        ' Room and token are joined in the large font, so room 3 with token 12 prints "3 - 12".
        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString(LblRoom.Text & " - " & txtTocken.Text, NFont).Width / 2)
        e.Graphics.DrawString(LblRoom.Text & " - " & txtTocken.Text, NFont, Brushes.Black, l, CSng(tMargin + 130))

        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("Dr. " & CboDr.Text, bFont).Width / 2)
        If l < 0 Then
            e.Graphics.DrawString("Dr. " & CboDr.Text, bFont, Brushes.Black, 0, CSng(tMargin + 190))
        Else
            e.Graphics.DrawString("Dr. " & CboDr.Text, bFont, Brushes.Black, l, CSng(tMargin + 190))
        End If

        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("Consultation Time: " & Format(dtVDate.Value, "dd-MMM-yyyy hh:mm tt"), pFont).Width / 2)
        e.Graphics.DrawString("Consultation Time: " & Format(dtVDate.Value, "dd-MMM-yyyy hh:mm tt"), pFont, Brushes.Black, l, CSng(tMargin + 210))

        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("Consultation Fee", pFont).Width / 2)
        e.Graphics.DrawString("Consultation Fee", pFont, Brushes.Black, l, CSng(tMargin + 230))

        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("Rs. " & txtfee.Text, NFont).Width / 2)
        e.Graphics.DrawString("Rs. " & txtfee.Text, NFont, Brushes.Black, l, CSng(tMargin + 250))

        l = Convert.ToSingle(CSng(300 * 0.5) - e.Graphics.MeasureString("---------------------------------", bFont).Width / 2)
        e.Graphics.DrawString("---------------------------------", bFont, Brushes.Black, l, CSng(tMargin + 275))

        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub

    Private Sub Bcc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bcc1.Click

    End Sub

    Private Sub lblFeeStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFeeStatus.Click

    End Sub

    Private Sub btnBilling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBilling.Click

    End Sub
End Class
