Imports System.Text
Imports MySql.Data.MySqlClient

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles two modes, chosen by the button caption. In edit mode it unlocks the fields and sets
    ''' CustomerEdit. In save mode it takes one of three paths once VerifyData passes: an UPDATE
    ''' when CusID names an existing row, or an INSERT with a fresh password when CusID is empty or
    ''' names no row. It then refreshes the tree and the booking button.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' The caption includes the ampersand mnemonic marker, so any change to the caption text
        ' elsewhere must keep this exact string, or the button will always act as Save.
        If BtnSave.Text = "&Edit Customer" Then
            ' This unlock list also enables cbodr and txtIP. The lock lists after a save and in
            ' loadData leave those two as they are.
            CusTitle.Enabled = True
            CusAge.Enabled = True
            CusMonth.Enabled = True
            male.Enabled = True
            female.Enabled = True
            CusMob.Enabled = True
            CusEmail.Enabled = True
            cusAdd.Enabled = True
            cbodr.Enabled = True
            txtIP.Enabled = True
            BtnSave.Text = "&Save Customer"
            btnSaveCus.Text = "&Save Customer"
            ' While CustomerEdit is True, CusName_KeyUp and CusMob_KeyUp skip searchname, so
            ' retyping a name or number does not pop up the customer list over the form.
            CustomerEdit = True
        Else
            Dim bStatus As String = ""

            'First we need to verify whether we are doing a new record or an existing customer record. save in customer and customerdetail
            If Not CusID.Text = "" Then
                ' IdExist runs its own query on cn1 before anything is opened on cn. If that query
                ' fails it returns False, so an existing customer would then take the insert path
                ' below.
                If IdExist(CusID.Text) Then ' if record exisits, we need to just save in customerdetail, else in both
                    ' VerifyData can stop at a dialog and return False. Nothing is then written,
                    ' and the caption stays on Save so the user can correct the fields and press
                    ' again.
                    If VerifyData() Then

                        'Its an existing record
                        Query = "UPDATE `" & mdiform.ClientID & "`.`customer` SET `NAME` =@Name, Title= @Title, Phone= @Phone, Whatsapp= @Whatsapp, Email= @Email, Sex= @Sex, AGE= @Age, Month= @Month, Password= @Password,Location= @Location"
                        ' Ten columns are rewritten and Date is left untouched. The password comes
                        ' from Passwd.Text, which holds whatever loadData or GeneratePassword last
                        ' put there.
                        Query &= " WHERE `cID` = @cID;"
                        Try
                            ' The shared connection is opened for this one statement. Finally
                            ' disposes it whether the command succeeds or raises a MySqlException;
                            ' other exception types are not caught here.
                            cn.Open()
                            Dim cm As New MySqlCommand(Query, cn)
                            cm.Parameters.AddWithValue("@Name", CusName.Text)
                            cm.Parameters.AddWithValue("@Title", CusTitle.Text)
                            cm.Parameters.AddWithValue("@Phone", CusMob.Text)
                            cm.Parameters.AddWithValue("@Whatsapp", txtIP.Text)
                            cm.Parameters.AddWithValue("@Email", CusEmail.Text)
                            ' Sex is stored as the text True or False of the male box. loadData
                            ' restores it by comparing with True and sets female to the opposite.
                            cm.Parameters.AddWithValue("@Sex", male.Checked.ToString)
                            ' Val reads the leading number and Str adds a leading space for
                            ' non-negative values, so "25" is stored as " 25" and an empty box as
                            ' " 0". loadData trims the value back.
                            cm.Parameters.AddWithValue("@Age", Str(Val(CusAge.Text)))
                            cm.Parameters.AddWithValue("@Month", CusMonth.Text)
                            cm.Parameters.AddWithValue("@Password", Passwd.Text)
                            cm.Parameters.AddWithValue("@Location", cusAdd.Text)
                            cm.Parameters.AddWithValue("@cID", CusID.Text)
                            Dim RecordsAffected As Integer = 0

                            RecordsAffected = cm.ExecuteNonQuery()
                            ' When no row is reported as changed, the fields stay unlocked and the
                            ' caption stays on Save, so the user can retry after the message.
                            If RecordsAffected > 0 Then
                                ' These eight fields are the same set that loadData locks, so
                                ' after a save the form looks the same as after picking a customer
                                ' from the list.
                                CusTitle.Enabled = False
                                CusAge.Enabled = False
                                CusMonth.Enabled = False
                                male.Enabled = False
                                female.Enabled = False
                                CusMob.Enabled = False
                                CusEmail.Enabled = False
                                cusAdd.Enabled = False
                                BtnSave.Text = "&Edit Customer"
                                btnSaveCus.Text = "&Edit Customer"
                                ' Clearing CustomerEdit turns the live name and mobile search back
                                ' on for the next customer typed.
                                CustomerEdit = False
                            Else
                                MsgBox("Record is not Updated")
                            End If
                            cn.Close()
                        Catch ex As MySqlException
                            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Finally
                            cn.Dispose()

                        End Try
                    End If
                Else
                    ' Here CusID holds text that matches no row. The insert ignores that text, and
                    ' the database assigns a new ID, which replaces it on success.
                    If VerifyData() Then
                        ' mdiform.ClientID is spliced in as the schema name, so every client's
                        ' customers live in its own schema. Only the field values are passed as
                        ' parameters.
                        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`customer`(`Date`,`Phone`,`Whatsapp`,`Email`,`NAME`,`Sex`,`AGE`,`Month`,`Location`,`Title`,`Password`)" & _
                                "VALUES(@Date,@Phone,@Whatsapp,@Email,@Name,@Sex,@Age,@Month,@Location,@Title,@Password);"
                        ' In this format "/" is the culture's date separator, so the stored text
                        ' follows the machine's regional settings. For example, a German locale
                        ' gives dots between the year, month and day.
                        Dim EntryDate As String = Format(Now, "yyyy/MM/dd HH:mm:ss")
                        ' GeneratePassword also writes Passwd.Text. The form therefore shows the
                        ' new password even when the insert below fails.
                        Dim NewPassword As String = GeneratePassword()

                        Try
                            cn.Open()
                            Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
                            cm.Parameters.AddWithValue("@Date", EntryDate)
                            cm.Parameters.AddWithValue("@Phone", CusMob.Text)
                            cm.Parameters.AddWithValue("@Whatsapp", txtIP.Text)
                            cm.Parameters.AddWithValue("@Email", CusEmail.Text)
                            cm.Parameters.AddWithValue("@Name", CusName.Text)
                            cm.Parameters.AddWithValue("@Sex", male.Checked.ToString)
                            cm.Parameters.AddWithValue("@Age", Str(Val(CusAge.Text)))
                            cm.Parameters.AddWithValue("@Month", CusMonth.Text)
                            cm.Parameters.AddWithValue("@Location", cusAdd.Text)
                            cm.Parameters.AddWithValue("@Title", CusTitle.Text)
                            cm.Parameters.AddWithValue("@Password", NewPassword)
                            Dim RecordsAffected As Integer = 0

                            RecordsAffected = cm.ExecuteNonQuery()
                            If RecordsAffected > 0 Then
                                ' LastInsertedId is the auto-increment key of this insert,
                                ' converted to text. Setting CusID raises CusID_TextChanged, which
                                ' queries IdExist and shows btnBooking.
                                CusID.Text = cm.LastInsertedId
                                CusTitle.Enabled = False
                                CusAge.Enabled = False
                                CusMonth.Enabled = False
                                male.Enabled = False
                                female.Enabled = False
                                CusMob.Enabled = False
                                CusEmail.Enabled = False
                                cusAdd.Enabled = False
                                BtnSave.Text = "&Edit Customer"
                                ' CustomerEdit is not touched on this path. It keeps whatever
                                ' value it had before the press.
                                btnSaveCus.Text = "&Edit Customer"
                            Else
                                MsgBox("Record is not Inserted")
                            End If
                            cn.Close()
                        Catch ex As MySqlException
                            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Finally
                            cn.Dispose()
                        End Try
                    End If

                End If
            Else
                'its a new record. So save here in both tables: Customer and Customerdetail
                If VerifyData() Then
                    ' The same insert as the path above, reached when CusID is empty.
                    Query = "INSERT INTO  `" & mdiform.ClientID & "`.`customer`(`Date`,`Phone`,`Whatsapp`,`Email`,`NAME`,`Sex`,`AGE`,`Month`,`Location`,`Title`,`Password`)" & _
                              "VALUES(@Date,@Phone,@Whatsapp,@Email,@Name,@Sex,@Age,@Month,@Location,@Title,@Password);"
                    Dim EntryDate As String = Format(Now, "yyyy/MM/dd HH:mm:ss")
                    Dim NewPassword As String = GeneratePassword()

                    Try
                        cn.Open()
                        Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
                        cm.Parameters.AddWithValue("@Date", EntryDate)
                        cm.Parameters.AddWithValue("@Phone", CusMob.Text)
                        cm.Parameters.AddWithValue("@Whatsapp", txtIP.Text)
                        cm.Parameters.AddWithValue("@Email", CusEmail.Text)
                        cm.Parameters.AddWithValue("@Name", CusName.Text)
                        cm.Parameters.AddWithValue("@Sex", male.Checked.ToString)
                        cm.Parameters.AddWithValue("@Age", Str(Val(CusAge.Text)))
                        cm.Parameters.AddWithValue("@Month", CusMonth.Text)
                        cm.Parameters.AddWithValue("@Location", cusAdd.Text)
                        cm.Parameters.AddWithValue("@Title", CusTitle.Text)
                        cm.Parameters.AddWithValue("@Password", NewPassword)
                        Dim RecordsAffected As Integer = 0

                        RecordsAffected = cm.ExecuteNonQuery()
                        If RecordsAffected > 0 Then
                            ' As above, the new key replaces the empty ID, and the TextChanged
                            ' handler reveals the booking button.
                            CusID.Text = cm.LastInsertedId
                            CusTitle.Enabled = False
                            CusAge.Enabled = False
                            CusMonth.Enabled = False
                            male.Enabled = False
                            female.Enabled = False
                            CusMob.Enabled = False
                            CusEmail.Enabled = False
                            cusAdd.Enabled = False
                            BtnSave.Text = "&Edit Customer"
                            btnSaveCus.Text = "&Edit Customer"
                        Else
                            MsgBox("Record is not Inserted")
                        End If
                        cn.Close()
                    Catch ex As MySqlException
                        MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                                        MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                    Finally
                        cn.Dispose()
                    End Try
                End If
            End If

            ' The tree refresh sits outside every check, so it runs even when VerifyData refused
            ' or the write failed.
            mdiform.PopulateTree()
            ' A saved customer may keep the number shown, so CusID_TextChanged does not see it.
            btnBooking.Visible = IdExist(CusID.Text)
        End If


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The first cell of the current history row holds the bill number that LoadHistory wrote. It
    ''' is passed to tech, and this form is hidden rather than closed, so its fields survive.
    ''' </summary>
    Private Sub ButnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GrdHistory.Visible Then
            tech.TxtSid.Text = GrdHistory.Item(0, GrdHistory.CurrentCell.RowIndex).Value
            tech.Show()
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Checks the name, mobile, email, age and location in that order. It stops at the first
    ''' failure, colours and focuses that box, and returns False. It returns True only when every
    ''' check passes or the user confirms a warning.
    ''' </summary>
    Public Function VerifyData() As Boolean

        'First Reset All Backgrounds
        CusName.BackColor = Color.White
        ' Only these four boxes are whitened here; cusAdd is left as is, whereas resetcolor also
        ' whitens cusAdd.
        CusAge.BackColor = Color.White
        CusMob.BackColor = Color.White
        CusEmail.BackColor = Color.White

        Dim NoError As Boolean = True

        'Start The Checks
        'Name Check
        If Trim(CusName.Text) = "" Then
            ' The name is the only field that is refused outright, with no option to continue.
            MsgBox("Please enter the Customer Name")
            CusName.BackColor = Color.OrangeRed
            CusName.Focus()
            Return False
        Else
            NoError = True
        End If

        'Mobile Check
        If Trim(CusMob.Text) = "" Then
            ' An empty mobile is allowed when the user answers Yes. Answering No marks the box,
            ' and CusMob_TextChanged clears that colour once a digit is typed.
            Dim UserResponse As MsgBoxResult = (MsgBox("Press yes to proceed without Mobile Number", MsgBoxStyle.YesNo, "No Mobile Number Entered"))
            If UserResponse = MsgBoxResult.No Then
                CusMob.BackColor = Color.OrangeRed
                CusMob.Focus()
                Return False
            End If
            NoError = True
        End If

        'Email Check (not required)
        If Trim(CusEmail.Text) = "" Then
            NoError = True
        Else
            ' The email format is tested only when something was typed, so a blank email is always
            ' accepted.
            If IsValidEmailFormat() = False Then
                MsgBox("The Email ID entered Seems Wrong. Please Correct")
                CusEmail.BackColor = Color.OrangeRed
                CusEmail.Focus()
                Return False
            Else
                NoError = True
            End If

        End If

        'Age Check
        If Trim(CusAge.Text) = "" And Trim(CusMonth.Text) = "" Then
            ' This fails only when both age and month are blank. Either one alone is enough to
            ' pass.
            MsgBox("Please Enter The Age / Months / Days")
            CusAge.BackColor = Color.Red
            CusAge.Focus()
            Return False
        Else
            ' More than two characters, for example "120", asks for confirmation, while "99"
            ' passes silently. CusAge accepts only digit keys, so three characters means 100 or
            ' more unless text was pasted in.
            If Len(CusAge.Text) > 2 Then
                Dim UserResponse As MsgBoxResult = (MsgBox("The AGE seems incorrect, Do you want to continue... ", MsgBoxStyle.YesNo, "Customer Age seems Incorrect"))
                If UserResponse = MsgBoxResult.No Then
                    CusAge.BackColor = Color.OrangeRed
                    CusAge.Focus()
                    Return False
                End If
                NoError = True
            End If
        End If

        'Customer ADD check
        If Trim(cusAdd.Text) = "" Then
            ' Location is required, and there is no Yes option to skip it.
            MsgBox("Please Enter The Location")
            cusAdd.BackColor = Color.Red
            cusAdd.Focus()
            Return False
        End If

        ' Every branch that reaches this line has left NoError True. Failures leave the function
        ' earlier through their own Return False.
        Return NoError

    End Function

    ''' <summary>
    ''' Each key release in the name box reruns the search while the form is not in edit mode.
    ''' Emptying the box hides the list.
    ''' </summary>
    Private Sub CusName_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusName.KeyUp

        If CustomerEdit = False Then
            If Len(CusName.Text) > 0 Then
                searchname(CusName)
            Else
                DataGridView1.Visible = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Any mouse press on GroupBox2 or on the bare form closes the search list.
    ''' </summary>
    Private Sub GroupBox2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox2.MouseDown, Me.MouseDown, Me.MouseClick
        DataGridView1.Hide()
    End Sub

    ''' <summary>
    ''' Queries a fixed schema rather than mdiform.ClientID. When several rows share the name, the
    ''' loop keeps the last one. Returns an empty string when there are no rows or on a
    ''' MySqlException.
    ''' </summary>
    Public Function GetPharmacyID(ByVal PharmacyName As String) As String
        'Function takes the Pharmacy name and returns the ID
        Dim PharmacyID As String = ""
        Query = "SELECT id FROM `selfcare`.`Pharmacy` WHERE (NAME =@Name )"
        Try
            cn.Open()
            Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@Name", PharmacyName)
            ' The reader is kept in the shared read field. Closing cn also closes it, so the next
            ' query can reuse the connection.
            read = cm.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' A NULL id would make Trim throw an InvalidCastException, which the
                    ' MySqlException handler does not catch.
                    PharmacyID = Trim(read.Item("id"))
                Loop
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return PharmacyID
    End Function

    ''' <summary>
    ''' The argument is matched against the id column, so callers must pass an ID here rather than a
    ''' name. Multiple rows keep the last phone; no row gives an empty string.
    ''' </summary>
    Public Function GetPharmacyNumber(ByVal PharmacyName As String) As String
        'Functions takes the PHarmacy ID and returns the phone
        Dim PharmacyNumber As String = ""
        Query = "SELECT Phone FROM `selfcare`.`Pharmacy` WHERE (id =@Id )"
        Try
            cn.Open()
            Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@Id", PharmacyName)
            read = cm.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    PharmacyNumber = Trim(read.Item("Phone"))
                Loop
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return PharmacyNumber
    End Function

    ''' <summary>
    ''' Reads MOBILE_PH for the given customer from customerdetail in the fixed schema. The last
    ''' matching row wins, and an empty string comes back when there is none.
    ''' </summary>
    Public Function GetReferredNumber(ByVal CustId As String) As String
        'The Function Takes the Customer ID and returns the Phone Number
        Dim PharmacyID As String = ""
        Query = "SELECT MOBILE_PH FROM `selfcare`.`customerdetail` WHERE (CUSTOMER_ID =@CustId )"
        Try
            cn.Open()
            Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@CustId", CustId)
            read = cm.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    PharmacyID = Trim(read.Item("MOBILE_PH"))
                Loop
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()

        End Try
        Return PharmacyID
    End Function

    ''' <summary>
    ''' Builds the referral message in three pieces: a credit amount chosen by the package, the
    ''' summed Total_Collection for this ID, and a closing contact line.
    ''' </summary>
    Public Function FormatReferralSMS(ByVal CustId As String, ByVal PackageValue As String, ByVal TotalReferral As String) As String
        'We need to form a string that will be sent as SMS to the referring customer
        FormatReferralSMS = ""
        Dim TempStr As String = ""

        'First calculate the referral amount for each selfcare best package first
        If PackageValue = 1 Then
            ' PackageValue is a string compared with a number, so VB converts it: "1" or "1.0"
            ' match, and a non-numeric text throws. Any value other than 1 or 8 leaves the amount
            ' blank in the text.
            TempStr = ("Rs.50 /-")
        ElseIf PackageValue = 8 Then
            TempStr = ("Rs.30 /-")
        End If

        FormatReferralSMS = "Thank you Recommending SelfCare Packages. " & TempStr & " has been credited to your account. Your Account Balance is: Rs."
        'Now calculate the total collected so far and form a string

        Query = "SELECT Sum(Total_Collection) as TotalCollection FROM `selfcare`.`PharmacyCover` WHERE (Pharmacy =@CustId )"
        Try
            cn.Open()
            Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@CustId", CustId)
            read = cm.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' SUM always returns one row. With no matching rows it is NULL, and ToString
                    ' gives an empty string, so the message ends in "Rs." followed directly by the
                    ' contact line.
                    FormatReferralSMS = FormatReferralSMS & Trim(read.Item("TotalCollection").ToString())
                Loop
            End If
            ' The contact line is added only when the query succeeded. After a MySqlException the
            ' caller gets the text without the balance or that line.
            FormatReferralSMS = FormatReferralSMS & ". For Details Call 04950000000"
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()

        End Try
        Return FormatReferralSMS
    End Function

    ''' <summary>
    ''' The first column holds BillNo from LoadHistory. A cell holding Nothing compares equal to ""
    ''' in VB, so clicking an empty row opens no bill.
    ''' </summary>
    Private Sub GrdHistory_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GrdHistory.CellMouseClick
        If GrdHistory.Item(0, GrdHistory.CurrentCell.RowIndex).Value <> "" Then
            FrmBill.Show()
            FrmBill.BringToFront()
            FrmBill.TxtBill.Text = GrdHistory.Item(0, GrdHistory.CurrentCell.RowIndex).Value
            FrmBill.TxtBill.Focus()

        End If
    End Sub

    ''' <summary>
    ''' A click on the header has RowIndex -1 and is ignored. clear runs first so that the data
    ''' loaded afterwards is not wiped.
    ''' </summary>
    Private Sub DataGridView1_CellClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex < 0 Then Exit Sub


        clear()
        ' Setting CusID fires CusID_TextChanged, which queries IdExist on cn1 and sets btnBooking.
        CusID.Text = DataGridView1.Item(0, e.RowIndex).Value
        ' MySQL column names are not case-sensitive, so "CiD" matches the CID column. The name is
        ' spliced into the SQL as text.
        loadData("CiD", CusID.Text)
        DataGridView1.Visible = False
        ' LoadHistory reads CusID.Text, so it must come after the ID is set above.
        LoadHistory()

        ' The next press of BtnSave then unlocks the fields. btnSaveCus keeps its own caption on
        ' this path.
        BtnSave.Text = "&Edit Customer"
    End Sub

    ''' <summary>
    ''' Escape closes the list and returns to the box that started the search, emptying it. Enter
    ''' loads the highlighted customer exactly as a mouse click does, then moves on to the doctor
    ''' box.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Keys.Escape Then
            DataGridView1.Visible = False
            ' KeySender is set by searchname, so it is the name or mobile box that produced the
            ' current list.
            KeySender.Text = ""
            KeySender.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            clear()
            CusID.Text = DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value
            If Trim(CusID.Text) <> "" Then
                loadData("CiD", CusID.Text)
                DataGridView1.Visible = False
                LoadHistory()
                cbodr.Focus()
                BtnSave.Text = "&Edit Customer"
            Else
                ' A row with a blank first cell loads nothing. It only marks the user as not an
                ' existing one.
                OldUser = False
            End If

        Else

        End If

    End Sub

    ''' <summary>
    ''' Closing FrmBill before filling it in means the bill form is shown again fresh for a new
    ''' bill, stamped with this customer's ID and the current time. This form then closes.
    ''' </summary>
    Private Sub BtnBill_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FrmBill.Close()
        FrmBill.LblCustId.Text = CusID.Text 'CustomerId
        FrmBill.LblDate.Text = Format(Now, "yyyy/MM/dd HH:mm:ss")
        mdiform.BillStatus = "0"
        FrmBill.newBill = True
        FrmBill.Show()
        FrmBill.TxtTests.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter in the mobile box moves on to the email box.
    ''' </summary>
    Private Sub CusApp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMob.KeyDown
        If e.KeyCode = Keys.Enter Then
            CusEmail.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Only digits and control keys such as Backspace get through. Text pasted in does not pass
    ''' through KeyPress, so it is not filtered here.
    ''' </summary>
    Private Sub CusApp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CusMob.KeyPress
        If (Char.IsDigit(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A lone "." in the doctor box is replaced by SELF on any key. On Enter, focus then moves to
    ''' TxtTests.
    ''' </summary>
    Private Sub CboDr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then

            If cbodr.Text = "." Then
                cbodr.Text = "SELF"
            End If

            TxtTests.Focus()

        Else
            If cbodr.Text = "." Then
                cbodr.Text = "SELF"
            End If
        End If

    End Sub

    ''' <summary>
    ''' SuppressKeyPress stops the Enter from also reaching the title box as a key press once focus
    ''' has moved to the name.
    ''' </summary>
    Private Sub CusTitle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusTitle.KeyDown
        If e.KeyCode = Keys.Return Then
            CusName.Focus()
            e.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' Builds an 8-character password from 62 letters and digits, drawing each one with the
    ''' cryptographic generator. It also shows the result in Passwd.Text.
    ''' </summary>
    Private Function GeneratePassword() As String
        Dim allowableChars As New List(Of Integer)

        ' The list order fixes the index map: 0 to 9 are digits, 10 to 35 are lowercase and 36 to
        ' 61 are uppercase.
        For i As Integer = Asc("0") To Asc("9")
            allowableChars.Add(i)
        Next

        For i As Integer = Asc("a") To Asc("z")
            allowableChars.Add(i)
        Next

        For i As Integer = Asc("A") To Asc("Z")
            allowableChars.Add(i)
        Next

        Dim intchar As Integer
        Dim randclass As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim randomByte(0) As Byte
        Dim stringbuild As New System.Text.StringBuilder()

        Dim NumCount As Integer
        For NumCount = 1 To 8
            ' 256 Mod 62 is 8, so bytes 248 to 255 are drawn again. The remaining 248 values cover
            ' each of the 62 characters exactly four times, so no character is favoured.
            Do
                randclass.GetBytes(randomByte)
            Loop While randomByte(0) >= 256 - (256 Mod allowableChars.Count)
            ' For example, byte 100 gives 100 Mod 62 = 38, which is index 38 in the list, the
            ' letter C.
            intchar = randomByte(0) Mod allowableChars.Count
            stringbuild.Append(Chr(allowableChars.Item(intchar)))
        Next

        ' This side effect is what puts a new customer's password on screen before the insert is
        ' run.
        Passwd.Text = stringbuild.ToString
        Return stringbuild.ToString()

    End Function

    ''' <summary>
    ''' Enter from the month box moves to whichever sex box is currently checked.
    ''' </summary>
    Private Sub CusMonth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMonth.KeyDown
        If e.KeyCode = Keys.Return Then

            If male.Checked Then
                male.Focus()
            Else : female.Focus()

            End If
        End If
    End Sub

    Private Sub CusMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CusMonth.KeyPress
    End Sub

    Private Sub CusMonth_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMonth.KeyUp
    End Sub

    ''' <summary>
    ''' Only digits reach CusAge, so Val in BtnSave_Click reads the whole value and VerifyData's
    ''' length test counts digits.
    ''' </summary>
    Private Sub TxtSample_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CusAge.KeyPress
        If (Char.IsDigit(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) Then
            e.Handled = True
        End If
    End Sub

    Private Sub CusADD_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            cbodr.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Changing e.KeyChar replaces the character that gets inserted, so letters typed arrive in
    ''' upper case.
    ''' </summary>
    Private Sub CusADD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

    End Sub

    ''' <summary>
    ''' The panel is highlighted while focus is on any control inside it, and Leave restores the
    ''' form's own colour.
    ''' </summary>
    Private Sub Panel1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Enter
        Panel1.BackColor = Color.LightBlue


    End Sub

    Private Sub Panel1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Leave
        Panel1.BackColor = Me.BackColor

    End Sub

    ''' <summary>
    ''' Keeps female the opposite of male, so unchecking male always checks female.
    ''' </summary>
    Private Sub male_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles male.CheckedChanged
        If male.Checked = False Then
            female.Checked = True

        Else : female.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Enter on either sex box moves on to the mobile number.
    ''' </summary>
    Private Sub male_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles male.KeyDown
        If e.KeyCode = Keys.Enter Then
            CusMob.Focus()
        End If
    End Sub

    Private Sub female_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles female.KeyDown
        If e.KeyCode = Keys.Return Then
            CusMob.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lays TxtTests over a cell of DGW1. The cell rectangle is relative to the grid, so adding the
    ''' grid's Left and Top converts it to the grid's parent; for example, a grid at (10, 50) and a
    ''' cell at (120, 44) give (130, 94). The width always comes from column 2, and the height from
    ''' the current row.
    ''' </summary>
    Private Sub Show_Tests(ByVal iRowIndex As Integer, ByVal iColumnIndex As Integer)
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim Width As Integer = 0
        Dim Height As Integer = 0

        With Me.DGW1

            Dim Rectangle As Rectangle = .GetCellDisplayRectangle(iColumnIndex, iRowIndex, False)

            y = Rectangle.Y + .Top
            x = .Left + Rectangle.X
            Width = .Columns(2).Width
            Height = .CurrentRow.Height
            'Here you can use a Panel, a GroupBox or a Frame
            'instead of txtProduct.
            'doing so you will get a better display
            With Me.TxtTests
                .SetBounds(x, y, Width, Height)
                .Visible = True
                .Focus()
            End With

        End With

    End Sub

    ''' <summary>
    ''' After an edit in column 3, a number is rewritten with two decimals and grouping from the
    ''' culture, for example 1234.5 becomes "1,234.50". Anything else becomes "0.00". The totals are
    ''' recomputed after an edit in any column.
    ''' </summary>
    Private Sub DGW1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEndEdit
        'formats the Amount column
        If DGW1.CurrentCell.ColumnIndex = 3 And DGW1.CurrentCell.RowIndex < DGW1.RowCount Then
            If IsNumeric(DGW1.CurrentCell.Value) Then
                DGW1.CurrentCell.Value = FormatNumber(CDbl(DGW1.CurrentCell.Value), 2)
            Else
                DGW1.CurrentCell.Value = "0.00"
            End If


        End If
        updateTotal()
        updateBalance()
    End Sub

    Private Function IsValidEmailFormat() As Boolean
        Return RegularExpressions.Regex.IsMatch(Trim(CusEmail.Text), "^[A-Za-z0-9._%+-]+@[A-Za-z0-9.-]+\.[A-Za-z]{2,}$")
    End Function

    ''' <summary>
    ''' True when a Customer row has this CID. It runs on cn1, because CusID.Text is also set while
    ''' a reader is open on cn.
    ''' </summary>
    Private Function IdExist(ByVal cid As String) As Boolean
        ' The reader is not closed by itself; cn1.Close ends it. Found stays False after a
        ' MySqlException, which hides btnBooking.
        Dim Found As Boolean = False
        Query = "SELECT `CID` FROM `" & mdiform.ClientID & "`.`Customer` WHERE `CID` = @CID;"
        Try
            cn1.Open()
            Dim cm As New MySqlCommand(Query, cn1)
            cm.Parameters.AddWithValue("@CID", cid)
            Dim read1 As MySqlDataReader = cm.ExecuteReader
            Found = read1.HasRows
            cn1.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return Found
    End Function

    ''' <summary>
    ''' Lists the customers whose name (or phone, when tb is CusMob) contains the typed text, under
    ''' the box typed in.
    ''' </summary>
    Private Sub searchname(ByVal tb As TextBox)
        ' KeySender is remembered so that Escape in the list can return to this box.
        KeySender = tb
        If tb Is CusMob Then
            Query = "SELECT `CID`, `NAME`, `Phone`, `Email`, `Location` FROM `" & mdiform.ClientID & "`.`Customer` WHERE `Phone` like @Search order by `NAME`;"
        Else
            Query = "SELECT `CID`, `NAME`, `Phone`, `Email`, `Location` FROM `" & mdiform.ClientID & "`.`Customer` WHERE `NAME` like @Search order by `NAME`;"
        End If
        Try
            cn.Open()
            Dim cm As New MySqlCommand(Query, cn)
            ' The typed text is wrapped in % for a contains match. A % or _ typed by the user also
            ' acts as a wildcard.
            cm.Parameters.AddWithValue("@Search", "%" & tb.Text & "%")
            read = cm.ExecuteReader
            DataGridView1.Rows.Clear()
            Do While read.Read
                ' A NULL in any of the trimmed columns would throw an InvalidCastException, which
                ' this handler does not catch.
                DataGridView1.Rows.Add(CStr(read("CID")), Trim(read("NAME")), Trim(read("Phone")), Trim(read("Email")), Trim(read("Location")))
            Loop
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The list is placed just below the box that was typed in. It is shown only when rows came
        ' back, which is what lets CusName_KeyDown select row 0.
        DataGridView1.Left = tb.Left
        DataGridView1.Top = tb.Bottom
        DataGridView1.BringToFront()
        DataGridView1.Visible = DataGridView1.Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Reads the customer whose field equals value into the form, as BtnSave writes it, and locks
    ''' the fields until Edit Customer.
    ''' </summary>
    Private Sub loadData(ByVal field As String, ByVal value As String)
        ' The field name is spliced into the SQL and only the value is a parameter. Both calls in
        ' this form pass "CiD".
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Customer` WHERE `" & field & "` = @Value;"
        Try
            cn.Open()
            Dim cm As New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@Value", value)
            read = cm.ExecuteReader
            ' Only the first row is read. When there is none, the form and OldUser are left as
            ' they were.
            If read.Read Then
                CusTitle.Text = Trim(read("Title"))
                CusName.Text = Trim(read("NAME"))
                CusAge.Text = Trim(read("AGE"))
                CusMonth.Text = Trim(read("Month"))
                ' Sex was saved as the text of male.Checked, so only "True" restores male.
                male.Checked = (Trim(read("Sex")) = "True")
                female.Checked = Not male.Checked
                CusMob.Text = Trim(read("Phone"))
                txtIP.Text = Trim(read("Whatsapp"))
                CusEmail.Text = Trim(read("Email"))
                cusAdd.Text = Trim(read("Location"))
                Passwd.Text = Trim(read("Password"))
                OldUser = True
                ' Locks the same eight fields that a successful save locks.
                CusTitle.Enabled = False
                CusAge.Enabled = False
                CusMonth.Enabled = False
                male.Enabled = False
                female.Enabled = False
                CusMob.Enabled = False
                CusEmail.Enabled = False
                cusAdd.Enabled = False
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the customer's bills, newest first; a click on a row opens it in FrmBill.
    ''' </summary>
    Private Sub LoadHistory()
        ' The grid is emptied before the query, so a failed query leaves it blank rather than
        ' showing the previous customer's bills.
        GrdHistory.Rows.Clear()
        Query = "SELECT `BillNo`, `Date` FROM `" & mdiform.ClientID & "`.`Bill` WHERE `cID` = @cID order by `BillNo` desc;"
        Try
            cn.Open()
            Dim cm As New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@cID", CusID.Text)
            read = cm.ExecuteReader
            Do While read.Read
                ' Bill numbers are sorted in descending order, so the highest, and so newest, is
                ' on top. Dates are shown as day-month-year.
                GrdHistory.Rows.Add(CStr(read("BillNo")), Format(read("Date"), "dd-MM-yyyy"))
            Loop
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection",
                            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the fields that VerifyData colours back to white.
    ''' </summary>
    Private Sub resetcolor()
        CusName.BackColor = Color.White
        CusAge.BackColor = Color.White
        CusMob.BackColor = Color.White
        CusEmail.BackColor = Color.White
        cusAdd.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Enter moves to the age box. Down jumps into the search list only while it is visible, and it
    ''' is visible only when it has at least one row.
    ''' </summary>
    Private Sub CusName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusName.KeyDown
        If e.KeyCode = Keys.Enter Then
            CusAge.Focus()
        ElseIf e.KeyCode = Keys.Down And DataGridView1.Visible Then
            ' Down enters the search list at its first row; Enter there picks the customer.
            DataGridView1.Focus()
            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the age box moves to the month box.
    ''' </summary>
    Private Sub CusAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusAge.KeyDown
        If e.KeyCode = Keys.Enter Then
            CusMonth.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The key that moved focus here from the name ends here, so the name's search list goes.
    ''' </summary>
    Private Sub CusAge_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusAge.KeyUp
        DataGridView1.Visible = False
    End Sub

    Private Sub CusEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusEmail.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The Other ID field comes next only where it is shown.
            If txtIP.Visible Then txtIP.Focus() Else cusAdd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the Other ID box moves to the location box.
    ''' </summary>
    Private Sub txtIP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIP.KeyDown
        If e.KeyCode = Keys.Enter Then
            cusAdd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The same live search as the name box, on the Phone column. searchname picks that column
    ''' because the sender is CusMob.
    ''' </summary>
    Private Sub CusMob_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMob.KeyUp
        If CustomerEdit = False Then
            If Len(CusMob.Text) > 0 Then
                searchname(CusMob)
            Else
                DataGridView1.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' A number typed after VerifyData refused the empty mobile takes its colour off.
    ''' </summary>
    Private Sub CusMob_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CusMob.TextChanged
        CusMob.BackColor = Color.White
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' As with Enter on the list, the doctor comes next once a customer is picked.
        cbodr.Focus()
    End Sub

    ''' <summary>
    ''' Entering the history group closes the search list so it does not cover the grid.
    ''' </summary>
    Private Sub GrpHistory_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpHistory.Enter
        DataGridView1.Visible = False
    End Sub

    ''' <summary>
    ''' Dr. Booking is offered only for a customer that is saved.
    ''' </summary>
    Private Sub CusID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CusID.TextChanged
        ' Runs an IdExist query on every change to CusID, including each key typed into it.
        btnBooking.Visible = IdExist(CusID.Text)
    End Sub

    ''' <summary>
    ''' The form is shown before CusID is copied in, so the booking form receives the ID after it is
    ''' displayed.
    ''' </summary>
    Private Sub btnBooking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBooking.Click
        frmDrBooking.Show()
        frmDrBooking.BringToFront()
        frmDrBooking.CusID.Text = CusID.Text
    End Sub
End Class
