' This code lets the user build a bill of tests and groups on a customer form. As the user types
' in TxtTests, a substring search of the client's TestsNGroups table fills the drop-down grid
' DgwTests. Enter or a double-click adds the chosen entry to the bill grid DGW1 through AddTests.
' updateTotal then sums the rates, and updateBalance works out the grand total and balance from
' the discount, cash and card. The calls must run in that order, because when mdiform.AutoRecieve
' is "yes" the cash box is refilled from the fresh TxtTotal. The shared connection cn, the reader
' read and the CameFromUP flag link the key handlers.
Imports MySql.Data.MySqlClient
Partial Public Class customer1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Enter or Down on the last bill row moves focus to TxtTests. Setting CameFromUP makes the
    ''' KeyUp of that same Down key, which now lands on TxtTests, skip a search.
    ''' </summary>
    Private Sub DGW1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyDown
        If DGW1.CurrentRow Is Nothing Then Exit Sub
        If (e.KeyCode = Keys.Enter) Then
            If DGW1.CurrentRow.Index = DGW1.Rows.Count - 1 Then
                TxtTests.Focus()
                CameFromUP = True
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            ' After a removal the serials in column 1 are rewritten as 1..n. Deleting the second
            ' of three rows leaves 1, 2.
            DGW1.Rows.Remove(DGW1.CurrentRow)
            For i As Integer = 0 To DGW1.Rows.Count - 1
                DGW1.Rows.Item(i).Cells(1).Value = (i + 1)
            Next
            ' With an empty bill the entry box returns to its fixed start position under the grid
            ' header.
            If DGW1.Rows.Count = 0 Then
                TxtTests.Left = 72
                TxtTests.Top = 245
            Else
                ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
            End If
            updateTotal()
            ' Auto-receive puts total minus discount into cash, which keeps the balance at zero.
            ' For example, 900.00 minus 100 gives 800.00.
            If mdiform.AutoRecieve.ToLower = "yes" Then
                txtAdv.Text = FormatNumber(CDbl(TxtTotal.Text) - If(IsNumeric(TxtDiscount.Text), CDbl(TxtDiscount.Text), 0), 2)
                updateBalance()
            End If
        ElseIf (e.KeyCode = Keys.Down) Then

            If DGW1.CurrentRow.Index = DGW1.Rows.Count - 1 Then
                TxtTests.Focus()
                CameFromUP = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Name matches anywhere in Code or Name through a LIKE parameter. The schema name from
    ''' mdiform.ClientID is joined into the SQL text.
    ''' </summary>
    Private Sub SearchTestsNGroups(ByVal Name As String)

        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE (`Code` like @Name or `Name` like @Name) "
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Name", "%" & Name & "%")
            read = cmd.ExecuteReader
            If read.HasRows Then
                ' Once the bill has more than six rows, the list opens above the entry box instead
                ' of below it.
                If DGW1.Rows.Count > 6 Then
                    DgwTests.Top = TxtTests.Top - DgwTests.Height
                    DgwTests.Left = TxtTests.Left
                Else
                    DgwTests.Top = TxtTests.Bottom
                    DgwTests.Left = TxtTests.Left
                End If
                DgwTests.Rows.Clear()
                Do While read.Read
                    ' The column order is ID, Name, Rate, Type. The add handlers read Cells(0) and
                    ' Cells(3) as the ID and Type for AddTests.
                    raw = {read("ID"), read("NAME"), read("Rate"), read("Type")}
                    DgwTests.Rows.Add(raw)
                Loop
                ' Rows are 23 px high, plus one row for the header, and the height is capped at
                ' 138. For example, 3 matches give 69 < 138, so the height is 92; 5 matches give
                ' 115 < 138, so the height is 138.
                If DgwTests.Rows.Count * 23 < 138 Then
                    DgwTests.Height = (DgwTests.Rows.Count + 1) * 23
                Else
                    DgwTests.Height = 138
                End If


                DgwTests.Visible = True
                DgwTests.ClearSelection()
            Else
                DgwTests.Visible = False

            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only the first row returned for this ID and Type is used, and no match adds nothing. The
    ''' serial is the row count before the add plus one. Group rows get a "G" before their ID in
    ''' column 0.
    ''' </summary>
    Private Sub AddTests(ByVal ID As String, ByVal Type As String)
        Query = "SELECT ID, Name, Rate,Type  FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE `ID` = @ID and `Type`=@Type;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", ID)
            cmd.Parameters.AddWithValue("@Type", Type)
            read = cmd.ExecuteReader
            If read.HasRows Then
                read.Read()
                If Trim(read("Type")) = "Group" Then
                    DGW1.Rows.Add("G" & Trim(read("ID")), DGW1.Rows.Count + 1, Trim(read("Name")), Trim(read("Rate")))
                Else
                    DGW1.Rows.Add(Trim(read("ID")), DGW1.Rows.Count + 1, Trim(read("Name")), Trim(read("Rate")))
                End If
                ' The cursor moves to the rate cell, column 3, of the new row.
                DGW1.CurrentCell = DGW1.Rows(DGW1.Rows.Count - 1).Cells(3)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sums column 3 as Decimal. Str puts a leading space before a positive number, which Trim
    ''' removes. For example, rates 150 and 250.5 give "400.50".
    ''' </summary>
    Private Sub updateTotal()

        Dim sum As Decimal
        For i As Integer = 0 To DGW1.Rows.Count - 1
            sum += DGW1.Rows(i).Cells(3).Value
        Next
        TxtTotal.Text = FormatNumber(CDbl((Trim(Str(sum)))), 2)
        updateBalance()
    End Sub
    ''' <summary>
    ''' A discount counts only when Val reads it as positive. Cash plus card is subtracted from the
    ''' discounted total. For example, total 1,000.00, discount 100, cash 500 and card 200 give a
    ''' grand total of 900.00 and a balance of 200.00.
    ''' </summary>
    Private Sub updateBalance()
        Dim SS As Decimal
        If Val(TxtDiscount.Text) > 0 Then SS = Convert.ToDecimal(TxtDiscount.Text)
        ' With a zero total, the grand total and balance are shown as zero.
        If Val(TxtTotal.Text) > 0 Then
            Dim S1 As Decimal = Decimal.Add(Convert.ToDecimal(txtAdv.Text), Convert.ToDecimal(txtCard.Text))
            Dim S2 As Decimal = Convert.ToDecimal(TxtTotal.Text) - SS
            GTotal.Text = FormatNumber(CDbl((Trim(Str(S2)))), 2)
            Dim S3 As Decimal = Convert.ToDecimal(TxtTotal.Text) - SS - S1
            TxtBalance.Text = FormatNumber(CDbl(Trim(Str(S3))), 2)
        Else
            GTotal.Text = FormatNumber(0, 2)
            TxtBalance.Text = FormatNumber(0, 2)
        End If
    End Sub
    ''' <summary>
    ''' With no list showing and a non-empty bill, Enter moves on. It goes to the customer name if
    ''' that is blank, otherwise to the save button under auto-receive or to the cash box. With
    ''' several matches showing, Enter does nothing, so the user must arrow into the list.
    ''' </summary>
    Private Sub TxtTests_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyDown


        If e.KeyCode = Keys.Enter Then
            If Not DgwTests.Visible And DGW1.RowCount > 0 Then
                If Not CusName.Text = "" Then
                    If mdiform.AutoRecieve.ToLower = "yes" Then
                        btnSaveBill.Focus()
                    Else
                        txtAdv.Focus()
                    End If
                Else
                    CusName.Focus()
                End If
            ElseIf DgwTests.Visible And DgwTests.RowCount = 1 Then
                ' A single match is added directly. Cell 0 is the ID and cell 3 is the Type.
                AddTests(DgwTests.Rows(0).Cells(0).Value, DgwTests.Rows(0).Cells(3).Value)
                updateTotal()
                If mdiform.AutoRecieve.ToLower = "yes" Then
                    txtAdv.Text = FormatNumber(CDbl(TxtTotal.Text) - If(IsNumeric(TxtDiscount.Text), CDbl(TxtDiscount.Text), 0), 2)
                    updateBalance()
                End If
                TxtTests.Text = ""
                DgwTests.Visible = False
                TestChanged = True
                ' The entry box moves below the new last row and takes focus again.
                ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
            End If
        ElseIf e.KeyCode = Keys.Down Then
            If DgwTests.Visible Then
                DgwTests.Select()
                ' Down moves focus into the list with its first row selected.
                DgwTests.Rows(0).Selected = True

            End If
        ElseIf e.KeyCode = Keys.Up Then
            cbodr.Focus()

        ElseIf e.KeyCode = Keys.Escape Then

            DgwTests.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Every key release searches again except Down. Down searches only when focus did not just
    ''' arrive from DGW1, and in that case it resets the flag. Clearing the box hides the list.
    ''' </summary>
    Private Sub TxtTests_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyUp

        If (e.KeyCode = Keys.Down) Then
            If Not CameFromUP Then
                SearchTestsNGroups(TxtTests.Text)
            Else
                CameFromUP = False
            End If
        ElseIf Not Len(TxtTests.Text) = 0 Then

            SearchTestsNGroups(TxtTests.Text)
        Else
            DgwTests.Visible = False
        End If
    End Sub
    Private Sub DgwTests_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellDoubleClick

        AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)

        updateTotal()
        If mdiform.AutoRecieve.ToLower = "yes" Then
            txtAdv.Text = FormatNumber(CDbl(TxtTotal.Text) - If(IsNumeric(TxtDiscount.Text), CDbl(TxtDiscount.Text), 0), 2)
            updateBalance()
        End If
        TxtTests.Text = ""
        DgwTests.Visible = False
        TestChanged = True
        ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)


    End Sub
    ''' <summary>
    ''' The box sits 21 px below the top of the row's column-1 cell, shifted by DGW1's own position
    ''' on the form. The cell is measured before the grid scrolls to its last row. For example, a
    ''' cell Y of 40 with DGW1.Top at 200 gives 261. A cell Y above 260 pins the box at 489.
    ''' </summary>
    Private Sub ReposTestText(ByVal iRowIndex As Integer)
        Dim tX As Integer = 0
        Dim tY As Integer = 0
        Dim tW As Integer = 0
        Dim tH As Integer = 0
        Dim rect As Rectangle = DGW1.GetCellDisplayRectangle(1, iRowIndex, False)
        tY = rect.Y + DGW1.Top + 21
        If rect.Y > 260 Then tY = 489
        tX = rect.X + DGW1.Left
        tW = TxtTests.Width
        tH = TxtTests.Height
        DGW1.FirstDisplayedScrollingRowIndex = DGW1.RowCount - 1
        With TxtTests
            .SetBounds(tX, tY, tW, tH)
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Compares TestName exactly with the name in column 2 of every row. The loop runs to the end
    ''' even after a match is found.
    ''' </summary>
    Public Function FindDuplicateTests(ByVal TestName As String) As Boolean
        Dim result As Boolean = False
        For i As Integer = 0 To DGW1.Rows.Count - 1
            If TestName = DGW1.Rows(i).Cells(2).Value Then result = True
        Next
        Return result


    End Function

    ''' <summary>
    ''' Escape closes the list, clears the typed text and puts the box back under the last row. With
    ''' an empty bill it only refocuses the box.
    ''' </summary>
    Private Sub DgwTests_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyDown
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Text = ""
            If DGW1.Rows.Count = 0 Then
                TxtTests.Focus()
            Else
                ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
            End If
        End If
        ' Enter adds the highlighted match by the same steps as a double-click.
        If e.KeyCode = Keys.Enter Then
            AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)
            updateTotal()
            If mdiform.AutoRecieve.ToLower = "yes" Then
                txtAdv.Text = FormatNumber(CDbl(TxtTotal.Text) - If(IsNumeric(TxtDiscount.Text), CDbl(TxtDiscount.Text), 0), 2)
                updateBalance()
            End If
            TxtTests.Text = ""
            DgwTests.Visible = False
            TestChanged = True
            ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
        End If
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub DgPAY_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    Private Sub TxtDiscount_Enter(sender As Object, e As System.EventArgs) Handles TxtDiscount.Enter
        TxtDiscount.SelectAll()
    End Sub

    Private Sub TxtDiscount_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtDiscount.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtAdv.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            TxtTests.Focus()
        End If
    End Sub

    Private Sub TxtDiscount_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiscount.KeyPress
        If e.KeyChar = "P" Or e.KeyChar = "p" Then
            ' The P key turns the typed number into a percent of the total, rounded down to a
            ' multiple of 10. For example, total "1,250.00" with discount 15 gives 1250 × 15 / 100
            ' = 187.5, then /10 = 18.75, floored to 18, which makes 180. The assignment fires
            ' TextChanged.
            TxtDiscount.Text = Math.Floor(Val(TxtTotal.Text.Replace(",", "")) * Val(TxtDiscount.Text) / 100 / 10) * 10
            txtAdv.Focus()
        End If

        ' Only digits and control keys get through, so the P itself is never typed and the
        ' discount box takes no decimal point.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtDiscount_Leave(sender As Object, e As System.EventArgs) Handles TxtDiscount.Leave
        If IsNumeric(TxtDiscount.Text) Then
            TxtDiscount.Text = FormatNumber(CDbl(TxtDiscount.Text), 2)
        End If
    End Sub

    Private Sub TxtDiscount_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtDiscount.MouseClick
        TxtDiscount.SelectAll()
    End Sub

    Private Sub TxtDiscount_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtDiscount.TextChanged
        If mdiform.AutoRecieve.ToLower = "yes" Then
            ' A zero or empty discount sets the advance to the full total. The balance is still recomputed below.
            If Not Val(TxtDiscount.Text) = 0 Then

                ' A non-zero discount leaves cash at the total minus the discount.
                txtAdv.Text = FormatNumber(CDbl(TxtTotal.Text) - CDbl(TxtDiscount.Text), 2)

            Else
                txtAdv.Text = FormatNumber(If(IsNumeric(TxtTotal.Text), CDbl(TxtTotal.Text), 0), 2)
            End If
        End If
        updateBalance()
    End Sub

    Private Sub TxtTotal_Leave(sender As Object, e As System.EventArgs) Handles TxtTotal.Leave
        If IsNumeric(TxtTotal.Text) Then
            TxtTotal.Text = FormatNumber(CDbl(TxtTotal.Text), 2)
        End If
    End Sub

    Private Sub TxtBalance_Leave(sender As Object, e As System.EventArgs) Handles TxtBalance.Leave
        If IsNumeric(TxtBalance.Text) Then
            TxtBalance.Text = FormatNumber(CDbl(TxtBalance.Text), 2)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the rate column formats the edited rate to two places. Any cell leave then
    ''' recomputes the totals.
    ''' </summary>
    Private Sub DGW1_CellLeave(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellLeave
        If DGW1.CurrentCell.ColumnIndex = 3 And DGW1.CurrentCell.RowIndex < DGW1.RowCount Then
            DGW1.CurrentCell.Value = FormatNumber(CDbl(DGW1.CurrentCell.Value), 2)
        End If
        updateTotal()
        updateBalance()
    End Sub

    Private Sub txtAdv_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAdv.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCard.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            TxtDiscount.Focus()
        End If
    End Sub

    Private Sub txtCard_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCard.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSaveBill.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtAdv.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Cash and card take digits and one decimal point.
    ''' </summary>
    Private Sub txtAdv_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdv.KeyPress, txtCard.KeyPress
        Dim tb As TextBox = sender
        ' A point is accepted when the box has none yet, or when the selected text, which the
        ' keystroke replaces, holds the existing one. For example, "12.5" with ".5" selected still
        ' takes ".".
        If e.KeyChar = "." And (Not tb.Text.Contains(".") Or tb.SelectedText.Contains(".")) Then Exit Sub
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty box becomes 0.00, so the totals always read a number.
    ''' </summary>
    Private Sub txtAdv_Leave(sender As Object, e As System.EventArgs) Handles txtAdv.Leave, txtCard.Leave
        Dim tb As TextBox = sender
        ' Commas are stripped before Val, which reads up to the first character it cannot parse.
        ' For example, "1,250.5" becomes "1,250.50" and "12a" becomes "12.00".
        tb.Text = FormatNumber(Val(tb.Text.Replace(",", "")), 2)
    End Sub

    Private Sub txtAdv_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles txtAdv.MouseClick, txtCard.MouseClick
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtAdv_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAdv.TextChanged, txtCard.TextChanged
        ' While the box is empty or holds only a point the balance waits for Leave to write 0.00.
        If IsNumeric(CType(sender, TextBox).Text) Then updateBalance()
    End Sub

    ''' <summary>
    ''' Whenever focus moves off the list, whether by a click elsewhere or by Escape, the list is
    ''' hidden.
    ''' </summary>
    Private Sub DgwTests_LostFocus(sender As Object, e As System.EventArgs) Handles DgwTests.LostFocus
        DgwTests.Visible = False
    End Sub

    Private Sub DgwTests_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyUp
        ' Escape may not reach KeyDown when the grid treats it as a dialog key.
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Focus()
        End If
    End Sub
End Class
