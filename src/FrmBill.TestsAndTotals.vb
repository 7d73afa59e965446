Imports MySql.Data.MySqlClient
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the bill's status and keeps mdiform.BillStatus in step with it.
    ''' </summary>
    Private Sub UpdateBillStatus(ByVal BillNo As String, ByVal Status As String)
        ' The schema name comes from mdiform.ClientID and is joined into the text, because a
        ' parameter can't stand in for a schema. Status and bill number are passed as parameters.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Bill` SET `Status` = @Status WHERE `BillNo` = @BillNo;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Status", Status)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            cmd.ExecuteNonQuery()
            ' This runs only after ExecuteNonQuery returns. If the update throws,
            ' mdiform.BillStatus keeps its old value.
            mdiform.BillStatus = Status
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the patient labels from the Customer row. Age/Sex reads as the bills print it ("35/Male",
    ''' "6Months/Female"); IsFemail and IsChild pick the normal range of the tests written for the bill.
    ''' </summary>
    Private Sub loadNewCustomerData(ByVal CustId As String)
        Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`Customer` WHERE `CID` = @CID"
        Try
            cn1.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@CID", CustId)
            read1 = cmd.ExecuteReader
            ' When no customer has this CID, every label keeps whatever it showed before.
            If read1.HasRows Then
                read1.Read()
                ' Only a stored Sex of "False" reads as female. Any other text reads as male.
                IsFemail = (Trim(read1("Sex")) = "False")
                ' Val gives 0 for a blank AGE or for text that doesn't start with a digit, so
                ' those customers also count as children.
                IsChild = (Val(read1("AGE")) <= 10)
                LblCid.Text = read1("CID")
                LblName.Text = Trim(read1("NAME"))
                ' A zero AGE is left out, so AGE 0 with Month "6Months" gives "6Months/Female",
                ' and AGE 35 with an empty Month gives "35/Male".
                LblAge.Text = If(Val(read1("AGE")) <> 0, Trim(read1("AGE")), "") & Trim(read1("Month")) & "/" & If(IsFemail, "Female", "Male")
                LblPhone.Text = Trim(read1("Phone"))
                lblLoc.Text = Trim(read1("Location"))
                lblMail.Text = Trim(read1("Email"))
                txtIP.Text = Trim(read1("Whatsapp"))
                lblPassword.Text = Trim(read1("Password"))
            End If
            cn1.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    Private Sub SearchTestsNGroups(ByVal Name As String)
        ' Code and Name are matched the same way, so typing either finds the row.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE (`Code` like @Name or `Name` like @Name) "
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            ' Wrapping Name in % matches it anywhere in the field. An empty Name matches every
            ' row.
            cmd.Parameters.AddWithValue("@Name", "%" & Name & "%")
            read = cmd.ExecuteReader
            If read.HasRows Then
                ' With more than six bill rows, the list opens above the search box. Otherwise it
                ' opens below it.
                If DGW1.Rows.Count > 6 Then
                    DgwTests.Top = TxtTests.Top - DgwTests.Height
                    DgwTests.Left = TxtTests.Left
                Else
                    DgwTests.Top = TxtTests.Bottom
                    DgwTests.Left = TxtTests.Left
                End If
                DgwTests.Rows.Clear()
                Do While read.Read
                    raw = {read("ID"), read("NAME"), read("Rate"), read("Type")}
                    DgwTests.Rows.Add(raw)
                Loop
                ' Each row is 23 pixels high, plus one row's height for the header, up to 138. For
                ' example, 3 rows give (3+1)×23 = 92, 5 rows give 138, and 6 or more stay at 138.
                If DgwTests.Rows.Count * 23 < 138 Then
                    DgwTests.Height = (DgwTests.Rows.Count + 1) * 23
                Else
                    DgwTests.Height = 138
                End If
                DgwTests.Visible = True
                ' The search box keeps the choice, so no row starts out selected.
                DgwTests.ClearSelection()
            Else
                ' When nothing matches, the list is hidden rather than shown empty.
                DgwTests.Visible = False
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub AddTests(ByVal ID As String, ByVal Type As String)
        ' ID and Type are both matched, so a test and a group that share an ID stay apart.
        Query = "SELECT ID, Name, Rate,Type  FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE `ID` = @ID and `Type`=@Type;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", ID)
            cmd.Parameters.AddWithValue("@Type", Type)
            read = cmd.ExecuteReader
            If read.HasRows Then
                read.Read()
                ' Bill columns are 0 ID ("G" and the group ID for a group), 1 serial, 2 name, 3 rate.
                If Trim(read("Type")) = "Group" Then
                    ' The serial is the row count before the add, plus one. The third row added
                    ' gets 3.
                    DGW1.Rows.Add("G" & Trim(read("ID")), DGW1.Rows.Count + 1, Trim(read("Name")), FormatNumber(read("Rate"), 2))
                Else
                    DGW1.Rows.Add(Trim(read("ID")), DGW1.Rows.Count + 1, Trim(read("Name")), FormatNumber(read("Rate"), 2))
                End If
                ' The current cell moves to the rate cell of the row just added.
                DGW1.CurrentCell = DGW1.Rows(DGW1.Rows.Count - 1).Cells(3)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub updateTotal()
        Dim sum As Decimal
        For i As Integer = 0 To DGW1.Rows.Count - 1
            ' Convert.ToDecimal turns an empty rate cell into 0, so an empty grid totals 0.00.
            sum += Convert.ToDecimal(DGW1.Rows(i).Cells(3).Value)
        Next
        TxtTotal.Text = FormatNumber(sum, 2)
        ' The balance is refreshed after every total, so its figures never trail the bill rows.
        updateBalance()
    End Sub

    ''' <summary>
    ''' Advance is the cash and bank/UPI of every payment row; balance is total minus discount minus
    ''' advance.
    ''' </summary>
    Private Sub updateBalance()
        Dim SS, S1 As Decimal
        ' The discount is used only when Val reads it as positive. Blank, zero or negative text
        ' counts as 0.
        If Val(TxtDiscount.Text) > 0 Then SS = Convert.ToDecimal(TxtDiscount.Text)
        For i As Integer = 0 To DgPAY.Rows.Count - 1
            ' Cells 1 and 2 of each payment row are added together, and an empty cell counts as 0.
            S1 += Convert.ToDecimal(DgPAY.Rows(i).Cells(1).Value) + Convert.ToDecimal(DgPAY.Rows(i).Cells(2).Value)
        Next
        txtAdv.Text = FormatNumber(S1, 2)
        ' For example, a total of 1,000.00, a discount of 100 and an advance of 300 give a Gtotal
        ' of 900.00 and a balance of 600.00.
        Gtotal.Text = FormatNumber(Convert.ToDecimal(TxtTotal.Text) - SS, 2)
        TxtBalance.Text = FormatNumber(Convert.ToDecimal(TxtTotal.Text) - SS - S1, 2)
    End Sub

    ''' <summary>
    ''' True when the bill already has a receipt on that day. DateText is a payment grid date,
    ''' dd-MM-yyyy.
    ''' </summary>
    Private Function CheckPayments(ByVal DateText As String) As Boolean
        ' The result stays False when the query fails, so a database error reads as no receipt on
        ' that day.
        CheckPayments = False
        Query1 = "SELECT count(*) FROM `" & mdiform.ClientID & "`.`BillReceipt` WHERE `BillNo` = @BillNo and `Date` = @Date;"
        Try
            cn1.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query1, cn1)
            ' The bill checked is ActBillNumber, not a parameter of this function.
            cmd.Parameters.AddWithValue("@BillNo", ActBillNumber)
            ' The dd-MM-yyyy text is rearranged into yyyy-MM-dd by character position, so it must
            ' be in exactly that shape.
            cmd.Parameters.AddWithValue("@Date", Mid(DateText, 7, 4) & "-" & Mid(DateText, 4, 2) & "-" & Mid(DateText, 1, 2))
            ' COUNT(*) always returns one row, so ExecuteScalar yields a number even when there
            ' are no receipts.
            CheckPayments = CInt(cmd.ExecuteScalar()) > 0
            cn1.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn1.Dispose()
        End Try
    End Function
End Class
