' Saves the bill's payment grid to the BillReceipt table and drives the test-search popup used to
' add tests to the bill. SaveBillPayments walks DgPAY and either updates or inserts a receipt per
' dated row. While it does this, it moves the shared mdiform.BillStatus code between paid and
' unpaid variants, and it hands the final code to UpdateBillStatus once at the end. Typing in
' TxtTests calls SearchTestsNGroups to fill DgwTests. Enter or a double-click then calls AddTests
' and updateTotal, and can prefill the first payment row; the add is refused for status 3, 6, 8 or
' 9 or for bills older than mdiform.OldBillEditHours. Every query opens, closes and disposes the
' shared connection cn.
Imports MySql.Data.MySqlClient
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows whose date cell is empty are skipped. For each other row, CheckPayments chooses the
    ''' path: True means UPDATE of the receipt matched by bill number and row date, False means
    ''' INSERT. The status code is recomputed only on successful updates, yet it is passed to
    ''' UpdateBillStatus after the loop even when no row was saved.
    ''' </summary>
    Private Sub SaveBillPayments(ByVal BillNumber As String)
        Dim n As String
        For payment As Integer = 0 To DgPAY.Rows.Count - 1
            If DgPAY.Rows(payment).Cells(0).Value <> "" Then
                If CheckPayments(DgPAY.Rows(payment).Cells(0).Value) = True Then
                    ' Only the row at Count - 2 gets the form's balance; every other updated row
                    ' is stored with 0.00. With two payments plus the grid's trailing blank row,
                    ' Count is 3, so row 1 carries the balance.
                    If payment = DgPAY.Rows.Count - 2 Then
                        n = Str(Convert.ToDecimal(TxtBalance.Text))
                    Else
                        n = "0.00"
                    End If

                    Query = "UPDATE `" & mdiform.ClientID & "`.`BillReceipt` SET `Tech` = @Tech, `cID`= @cID, `Amount`= @Amount, `Discount`= @Discount, `Recieved`= @Recieved, `Balance`= @Balance, `Card`= @Card WHERE `BillNo` = @BillNo and `Date` = @Date;"
                    Dim command As MySqlCommand = New MySqlCommand(Query, cn)
                    command.Parameters.AddWithValue("@Tech", mdiform.TechID)
                    command.Parameters.AddWithValue("@cID", LblCid.Text)
                    ' Convert.ToDecimal throws on non-numeric text, and these conversions run
                    ' before the Try, so such an exception is not caught by the MySqlException
                    ' handler below.
                    command.Parameters.AddWithValue("@Amount", Str(Convert.ToDecimal(TxtTotal.Text)))
                    command.Parameters.AddWithValue("@Discount", Str(Convert.ToDecimal(TxtDiscount.Text)))
                    command.Parameters.AddWithValue("@Recieved", Str(Convert.ToDecimal(DgPAY.Rows(payment).Cells(1).Value)))
                    command.Parameters.AddWithValue("@Balance", n)
                    command.Parameters.AddWithValue("@Card", Str(Convert.ToDecimal(DgPAY.Rows(payment).Cells(2).Value)))
                    command.Parameters.AddWithValue("@BillNo", BillNumber)
                    ' Takes characters 7-10, then 4-5, then 1-2 of the date cell. A day/month/year
                    ' text with two-digit day and month therefore becomes the year-month-day form
                    ' that the WHERE clause compares against.
                    command.Parameters.AddWithValue("@Date", Mid(DgPAY.Rows(payment).Cells(0).Value, 7, 4) &
                 "-" & Mid(DgPAY.Rows(payment).Cells(0).Value, 4, 2) & "-" & Mid(DgPAY.Rows(payment).Cells(0).Value, 1, 2))
                    Try
                        cn.Open()
                        Dim count As Integer = command.ExecuteNonQuery()
                        If (count > 0) Then
                            PaymentChanged = False
                            ' Exact text match: a balance shown as "0" or "0.0" counts as unpaid.
                            ' When paid, the codes move 0 to 1, 2 to 5, 3 to 6 and 6a to 7. When
                            ' unpaid, 1 goes back to 0, 5 to 2, and both 6 and 7 go to 3; codes
                            ' not listed are left unchanged.
                            If TxtBalance.Text = "0.00" Then
                                If mdiform.BillStatus = "0" Then
                                    mdiform.BillStatus = "1"
                                ElseIf mdiform.BillStatus = "2" Then
                                    mdiform.BillStatus = "5"
                                ElseIf mdiform.BillStatus = "3" Then
                                    mdiform.BillStatus = "6"
                                ElseIf mdiform.BillStatus = "6a" Then
                                    mdiform.BillStatus = "7"
                                End If
                            Else
                                If mdiform.BillStatus = "1" Then
                                    mdiform.BillStatus = "0"
                                ElseIf mdiform.BillStatus = "5" Then
                                    mdiform.BillStatus = "2"
                                ElseIf mdiform.BillStatus = "6" Then
                                    mdiform.BillStatus = "3"
                                ElseIf mdiform.BillStatus = "7" Then
                                    mdiform.BillStatus = "3"
                                End If
                            End If
                        Else
                            ' Zero affected rows means no receipt matched this bill number and
                            ' date, so nothing changed and PaymentChanged stays set.
                            MsgBox("Record is not Inserted")
                        End If
                        cn.Close()
                    Catch ex As MySqlException
                        MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
                    Finally
                        cn.Dispose()
                    End Try
                Else
                    ' Unlike the update path, every inserted row stores the current form balance,
                    ' and the bill status code is not changed here.
                    Query = "INSERT INTO  `" & mdiform.ClientID & "`.`BillReceipt`(`Date`,`Tech`,`cID`,`Amount`,`Discount`,`Balance`,`Card`,`Recieved`,`BillNo`)VALUES(@Date,@Tech,@cID,@Amount,@Discount,@Balance,@Card,@Recieved,@BillNo)"
                    Dim command As MySqlCommand = New MySqlCommand(Query, cn)
                    command.Parameters.AddWithValue("@Date", Mid(DgPAY.Rows(payment).Cells(0).Value, 7, 4) & "-" & Mid(DgPAY.Rows(payment).Cells(0).Value, 4, 2) & "-" & Mid(DgPAY.Rows(payment).Cells(0).Value, 1, 2))
                    command.Parameters.AddWithValue("@Tech", mdiform.TechID)
                    command.Parameters.AddWithValue("@cID", LblCid.Text)
                    command.Parameters.AddWithValue("@Amount", Str(Convert.ToDecimal(TxtTotal.Text)))
                    command.Parameters.AddWithValue("@Discount", Str(Convert.ToDecimal(TxtDiscount.Text)))
                    command.Parameters.AddWithValue("@Balance", Str(Convert.ToDecimal(TxtBalance.Text)))
                    command.Parameters.AddWithValue("@Card", Str(Convert.ToDecimal(DgPAY.Rows(payment).Cells(2).Value)))
                    command.Parameters.AddWithValue("@Recieved", Str(Convert.ToDecimal(DgPAY.Rows(payment).Cells(1).Value)))
                    command.Parameters.AddWithValue("@BillNo", BillNumber)

                    Try
                        cn.Open()
                        Dim count As Integer = command.ExecuteNonQuery()
                        If (count > 0) Then
                            PaymentChanged = False
                        Else
                            MsgBox("Record is not Inserted")
                        End If
                        cn.Close()
                    Catch ex As MySqlException
                        MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
                    Finally
                        cn.Dispose()
                    End Try
                End If
            End If
        Next
        ' Persists whatever status the loop left in mdiform.BillStatus, once, after all rows.
        UpdateBillStatus(BillNumber, mdiform.BillStatus)
    End Sub


    Private Sub BtnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReport.Click
        ' Bill numbers shorter than six characters are treated as no bill, the same threshold
        ' TxtTests_KeyUp uses, so the report form opens only for a loaded bill.
        If Len(TxtBill.Text) > 5 Then
            tech.Show()
            tech.BringToFront()
            tech.TxtSid.Text = TxtBill.Text
            tech.Text = LblName.Text
            Me.Close()
        End If
    End Sub

    Private Sub LblCustId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblCustId.TextChanged
        ' Every text change reloads the customer data, with surrounding spaces trimmed from the
        ' id.
        loadNewCustomerData(Trim(LblCustId.Text))
    End Sub

    Private Sub TxtTests_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Statuses 3, 6, 8 and 9 lock the bill against new tests. 6 is also what a fully paid
            ' status 3 becomes in SaveBillPayments.
            If mdiform.BillStatus = "3" Or mdiform.BillStatus = "6" Or mdiform.BillStatus = "8" Or mdiform.BillStatus = "9" Then
                MsgBox("Cannot Add Tests to an Approved Bill")
            Else
                ' First case: a selected popup row is added through CurrentRow. Second case: a
                ' popup with exactly one match adds row 0 without needing a selection. Anything
                ' else sends Enter on to the Save button.
                If DgwTests.Visible = True And DgwTests.SelectedCells.Count > 0 Then
                    ' Age check in whole hours from LblDate to now. With an edit window of 24, a
                    ' bill 30 hours old gives 30 < 24, which is False, and is refused. Val returns
                    ' 0 for non-numeric settings, which blocks every bill not dated in the future.
                    If DateDiff(DateInterval.Hour, DateTime.Parse(LblDate.Text), DateTime.Parse(Now)) < Val(mdiform.OldBillEditHours) Then
                        AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)
                        updateTotal()
                        TestChanged = True
                        ' The setting is compared case-insensitively. Auto-receive only applies to
                        ' bills opened as new: received becomes total minus discount, so 500 and
                        ' 50 give 450.00. FormatNumber may add group separators, such as 1,250.00,
                        ' before updateBalance reads it.
                        If mdiform.AutoRecieve.ToLower = "yes" And newBill = True Then ''Auto Recieve
                            DgPAY.Rows(0).Cells(1).Value = FormatNumber(CDbl(TxtTotal.Text) - CDbl(TxtDiscount.Text), 2)
                            updateBalance()
                        End If
                        TxtTests.Text = ""
                        DgwTests.Visible = False
                    Else
                        MsgBox("Cannot Modify Old Bills")
                    End If
                ElseIf DgwTests.Visible = True And DgwTests.RowCount = 1 Then
                    If DateDiff(DateInterval.Hour, DateTime.Parse(LblDate.Text), DateTime.Parse(Now)) < Val(mdiform.OldBillEditHours) Then
                        AddTests(DgwTests.Rows(0).Cells(0).Value, DgwTests.Rows(0).Cells(3).Value)
                        updateTotal()
                        If mdiform.AutoRecieve.ToLower = "yes" And newBill = True Then ''Auto Recieve
                            DgPAY.Rows(0).Cells(1).Value = FormatNumber(CDbl(TxtTotal.Text) - CDbl(TxtDiscount.Text), 2)
                            updateBalance()
                        End If
                        TxtTests.Text = ""
                        DgwTests.Visible = False
                        TestChanged = True
                        ' With no bill rows the search box returns to its fixed home position;
                        ' otherwise it is placed under the last row.
                        If DGW1.Rows.Count = 0 Then
                            TxtTests.Left = 72
                            TxtTests.Top = 276
                        Else
                            ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
                        End If
                    Else
                        MsgBox("Cannot Modify Old Bills")
                    End If
                Else
                    BtnSave.Focus()
                End If
            End If

        ElseIf e.KeyCode = Keys.Down Then
            If DgwTests.Visible = True Then
                ' Moves keyboard focus into the popup on its first row so arrow keys and Enter go
                ' to DgwTests_KeyDown.
                DgwTests.Select()
                DgwTests.Rows(0).Selected = True
            End If
        ElseIf e.KeyCode = Keys.Up Then
            DgwTests.Visible = False
            DGW1.Select()
        ElseIf e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
        End If
    End Sub

    Private Sub TxtTests_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyUp
        ' Bill numbers shorter than six characters mean no bill is loaded. Only a new bill opened
        ' from customer entry may search in that state; otherwise the typed text is cleared and
        ' focus goes to the bill number box.
        If Len(TxtBill.Text) < 6 Then ''i.e no Bill No

            If newBill = True Then ''i.e From new Customer entry
                ' KeyUp fires after KeyDown, so each released key re-runs the search on the
                ' current text. An empty box hides the popup.
                If e.KeyCode = Keys.Down Then ''onlu i need to trap this
                    SearchTestsNGroups(TxtTests.Text)
                ElseIf e.KeyCode = Keys.Up Then
                    DgwTests.Visible = False
                    DGW1.Select()
                ElseIf Len(TxtTests.Text) > 0 Then
                    SearchTestsNGroups(TxtTests.Text)
                Else
                    DgwTests.Visible = False
                End If
            Else ''i.e from new Bill
                MsgBox("No Bill Selected, Please enter Bill No / create New BILL from Customer Entry")
                TxtTests.Text = ""
                TxtBill.Focus()
            End If

        Else
            If e.KeyCode = Keys.Down Then ''onlu i need to trap this
                SearchTestsNGroups(TxtTests.Text)
            ElseIf e.KeyCode = Keys.Up Then
                DgwTests.Visible = False
                DGW1.Select()
            ElseIf Len(TxtTests.Text) > 0 Then
                SearchTestsNGroups(TxtTests.Text)
            Else
                DgwTests.Visible = False
            End If

        End If
    End Sub

    Private Sub DgwTests_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellDoubleClick
        ' Here the age check runs before the status check, so an old approved bill reports the age
        ' message. Both refusals still reposition the search box below.
        If DateDiff(DateInterval.Hour, DateTime.Parse(LblDate.Text), DateTime.Parse(Now)) < Val(mdiform.OldBillEditHours) Then
            If mdiform.BillStatus = "3" Or mdiform.BillStatus = "6" Or mdiform.BillStatus = "8" Or mdiform.BillStatus = "9" Then
                MsgBox("Cannot Add Tests to an Approved Bill")
            Else
                AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)
                updateTotal()
                If mdiform.AutoRecieve.ToLower = "yes" And newBill = True Then ''Auto Recieve
                    DgPAY.Rows(0).Cells(1).Value = FormatNumber(CDbl(TxtTotal.Text) - CDbl(TxtDiscount.Text), 2)
                    updateBalance()
                End If
                TxtTests.Text = ""
                DgwTests.Visible = False
                TestChanged = True
            End If
        Else
            MsgBox("Cannot Modify Old Bills")
            TxtTests.Text = ""
            DgwTests.Visible = False
        End If
        If DGW1.Rows.Count = 0 Then
            TxtTests.Left = 72
            TxtTests.Top = 276
        Else
            ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
        End If
    End Sub

    ''' <summary>
    ''' Moves TxtTests onto the bill grid at column 1 of the given row and scrolls the grid to its
    ''' last row. Callers pass the last row, so the box sits where the next test would appear.
    ''' </summary>
    Private Sub ReposTestText(ByVal iRowIndex As Integer)
        Dim startX As Integer = 0
        Dim startY As Integer = 0
        Dim width As Integer = 0
        Dim height As Integer = 0
        Dim rect As Rectangle

        ' GetCellDisplayRectangle returns an empty rectangle for a cell that is not on screen,
        ' giving Y 0 in that case. The rectangle is read before the scroll below.
        rect = DGW1.GetCellDisplayRectangle(1, iRowIndex, False)
        ' The extra 21 pixels drops the box about one row below the given row.
        startY = rect.Y + DGW1.Top + 21
        ' Once the row is low in the grid or there are more than 10 rows, the box is pinned just
        ' under the grid instead of following the row.
        If rect.Y > 260 Or DGW1.Rows.Count > 10 Then startY = DGW1.Bottom
        startX = rect.X + DGW1.Left
        width = TxtTests.Width
        height = TxtTests.Height

        DGW1.FirstDisplayedScrollingRowIndex = DGW1.RowCount - 1

        With TxtTests
            .SetBounds(startX, startY, width, height)
            .Focus()
        End With
    End Sub

    Private Sub DgwTests_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyDown
        ' Escape abandons the search, clearing the text and returning the box to its place under
        ' the bill rows.
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Text = ""

            If DGW1.Rows.Count = 0 Then
                TxtTests.Left = 72
                TxtTests.Top = 276
            Else
                ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            ' Same add rules as the double-click handler: age window first, then the
            ' approved-status lock, and the search box is repositioned after either outcome.
            If DateDiff(DateInterval.Hour, DateTime.Parse(LblDate.Text), DateTime.Parse(Now)) < Val(mdiform.OldBillEditHours) Then
                If mdiform.BillStatus = "3" Or mdiform.BillStatus = "6" Or mdiform.BillStatus = "8" Or mdiform.BillStatus = "9" Then
                    MsgBox("Cannot Add Tests to an Approved Bill")
                Else
                    AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)
                    updateTotal()
                    If mdiform.AutoRecieve.ToLower = "yes" And newBill = True Then ''Auto Recieve
                        DgPAY.Rows(0).Cells(1).Value = FormatNumber(CDbl(TxtTotal.Text) - CDbl(TxtDiscount.Text), 2)
                        updateBalance()
                    End If
                    TxtTests.Text = ""
                    DgwTests.Visible = False
                    TestChanged = True

                    If DGW1.Rows.Count = 0 Then
                        TxtTests.Left = 72
                        TxtTests.Top = 276
                    Else
                        ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
                    End If
                End If
            Else
                MsgBox("Cannot Modify Old Bills")
                TxtTests.Text = ""
                DgwTests.Visible = False
                If DGW1.Rows.Count = 0 Then
                    TxtTests.Left = 72
                    TxtTests.Top = 276
                Else
                    ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the display name for a code whose first character picks the table: "G" means a test
    ''' group, anything else a single test. Returns an empty string when nothing matches or the
    ''' query fails.
    ''' </summary>
    Public Function GetTestName(ByVal Testcode As String) As String
        GetTestName = ""
        ' The prefix is stripped before lookup, so "G12" queries group ID 12 and "T45" queries
        ' test ID 45. Mid with length Len(Testcode) simply takes the rest of the string.
        If Mid(Testcode, 1, 1) = "G" Then
            ' The group name is aliased to Name so both queries can be read with the same column
            ' name below.
            Query = "SELECT `GroupName` as `Name`,`Show`  FROM `" & mdiform.ClientID & "`.`testgroup` where `ID`= @ID limit 1"
        Else
            Query = "SELECT `Name` FROM `" & mdiform.ClientID & "`.`TestDetails` where `TestID`= @ID limit 1"
        End If
        Try
            cn.Open()
            Dim _sql As MySqlCommand = New MySqlCommand(Query, cn)
            _sql.Parameters.AddWithValue("@ID", Mid(Testcode, 2, Len(Testcode)))
            ' read is a shared field, not a local, so this reader replaces any reader stored there
            ' before.
            read = _sql.ExecuteReader
            If read.HasRows Then
                While read.Read
                    GetTestName = Trim(read.Item("Name"))
                End While
            Else
                GetTestName = ""
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Function
End Class
