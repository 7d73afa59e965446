' Shows and edits one blood-count sample's analyser results from the `sysmex` schema, and links
' that sample to a bill. A sample is chosen by typing a bill number or by picking an order ID from
' a combo filled for the picked date. Both paths go through LoadResults, which sets lblID to the
' sample ID and then fills the grid and the three histogram charts. Saving runs UpdateTests, which
' corrects MXD% with UpdateDifferential, stores the bill number on the sample and writes each grid
' value back by test ID; BtnSave_Click then moves the bill status. All queries share the Query
' field and the single connection cn, which is opened and closed around each statement.
Imports MySql.Data.MySqlClient

Public Class FrmCBC
    Dim Query As String
    ''' <summary>
    ''' The connection string is built from mdiform's IP address and port when the form is
    ''' constructed, so later changes to those values do not reach this form.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim Query1 As String
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim Query2 As String
    Dim cn2 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim Query3 As String
    Dim cn3 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim Query4 As String
    Dim cn4 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim Query5 As String
    Dim cn5 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim read As MySqlDataReader
    Dim da As MySqlDataAdapter
    Dim DT As New DataTable
    Dim DT2 As New DataTable
    Public vPLT As String
    Public vLym As String
    Public vMid As String
    Public vRbc As String
    Public vGra As String
    Public vWBC As String
    Dim tSID As String

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made (set first in Load, Mono makes the window twice).
        MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' Sizes the form to the space left of mdiform.Panel1 and above the status strip. Copying the
    ''' main calendar's date raises SDatePicker_ValueChanged when the date differs, and that fills
    ''' the order list.
    ''' </summary>
    Private Sub FrmCBC_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.MdiParent = mdiform
        Me.Left = 0
        Me.Top = 0
        Me.Width = mdiform.Panel1.Left - 15
        Me.Height = mdiform.StatusStrip1.Top - 40

        SDatePicker.Value = mdiform.Calendar1.SelectionRange.Start.Date
        ' ChkEosin_CheckedChanged writes this same value back to mdiform.PrintEosin, so the shared
        ' flag does not change.
        ChkEosin.Checked = mdiform.PrintEosin
    End Sub


    Private Sub TxtBill_TextChanged(sender As Object, e As EventArgs) Handles TxtBill.TextChanged
        ' Only text longer than five characters starts a lookup, so each keystroke after the fifth
        ' reloads the grid. LoadResults ignores the "BillNo" argument and matches the text against
        ' both the sample's ID and its SID.
        If Len(TxtBill.Text) > 5 Then
            DGW1.Rows.Clear()
            LoadResults(Trim(TxtBill.Text), "BillNo")
        End If
    End Sub

    ''' <summary>
    ''' Reads every column of the tests row linked to the sample whose SID matches, and relies on
    ''' column positions. Column 1 becomes an ID or a clock time, columns 4 to 26 become grid rows,
    ''' and columns 27 to 29 hold chart data.
    ''' </summary>
    Private Sub LoadCBCResult(ByVal orderID As String, ByVal Type As String)
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()

        Query = "SELECT * FROM sysmex.tests where SID=(Select ID from sysmex.sample where Sample.SID=@SID limit 1);"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = Query
            cmd.Connection = cn
            cmd.Parameters.AddWithValue("@SID", orderID)
            da = New MySqlDataAdapter(cmd)
            da.Fill(DT)
            Dim cb As New MySqlCommandBuilder(da)
            Dim row As DataRow
            Dim n As Integer
            Dim sData As String

            For Each row In DT.Rows
                ' Str puts a leading space before non-negative numbers, which is why the ID test
                ' counts untrimmed length and the time tests trim first. Example: 1230 shows "Time
                ' : 12:30" and 930 shows "Time : 9:30".
                If Len(Str(row(1))) > 5 Then
                    lblID.Text = "ID : " & row(1)
                ElseIf Len(Trim(Str(row(1)))) = 4 Then
                    lblID.Text = "Time : " & Mid(row(1), 1, 2) & ":" & Mid(row(1), 3, 2)
                ElseIf Len(Trim(Str(row(1)))) = 3 Then
                    lblID.Text = "Time : " & Mid(row(1), 1, 1) & ":" & Mid(row(1), 2, 2)
                Else
                    lblID.Text = row(1)
                End If


                n = 0
                ' Adds 23 rows, each holding the column caption and its value.
                For n = 4 To 26
                    DGW1.Rows.Add(DT.Columns(n).Caption, row(n))
                Next

                'GET WBC CHART

                WBC.Series("WBC").Points.Clear()
                ' Each of the three charts plots into a series named "WBC".
                PLT.Series("WBC").Points.Clear()
                RBC.Series("WBC").Points.Clear()
                Dim ix As Integer
                ix = 0
                n = 0
                sData = ""

                If Not IsDBNull(row(27)) Then
                    sData = row(27)
                    ' The data is read in fixed three-character chunks with a 1-based x value, so
                    ' "012034" plots (1,"012") and (2,"034"). Substring needs three characters
                    ' from each ix.
                    For ix = 0 To sData.Length - 1 Step 3
                        n = n + 1
                        WBC.Series("WBC").Points.AddXY(n, sData.Substring(ix, 3))
                    Next
                End If

                'GET RBC CHART
                ix = 0
                n = 0
                If Not IsDBNull(row(28)) Then
                    sData = row(28)
                    For ix = 0 To sData.Length - 1 Step 3
                        n = n + 1
                        RBC.Series("WBC").Points.AddXY(n, sData.Substring(ix, 3))
                    Next
                End If

                'PLT CHART
                ix = 0
                n = 0
                If Not IsDBNull(row(29)) Then
                    sData = row(29)
                    For ix = 0 To sData.Length - 1 Step 3
                        n = n + 1
                        PLT.Series("WBC").Points.AddXY(n, sData.Substring(ix, 3))
                    Next
                End If


            Next  'row

            cmd.Dispose()
            cmd = Nothing

            cn.Close()

        Catch myerror As MySqlException

            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

        Finally 'used to dispose connection
            cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs two queries in order. The first sets lblID to the sample ID, matched on either the ID
    ''' or the SID column. The second loads that sample's tests by reading lblID.Text. When nothing
    ''' matches, lblID keeps its earlier text, and that text keys the second query.
    ''' </summary>
    Private Sub LoadResults(ByVal OrderID As String, ByVal Type As String)
        DGW1.AllowUserToAddRows = True

        WBC.Series("WBC").Points.Clear()
        PLT.Series("WBC").Points.Clear()
        RBC.Series("WBC").Points.Clear()

        ' The sample is the analyser order picked (its ID) or the one saved into the bill (its SID).
        ' Its ID then replaces lblID.Text and keys the tests query below.
        Query = "SELECT `ID` FROM `sysmex`.`sample`  where `ID` = @ID or `SID` = @ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", OrderID)
            read = cmd.ExecuteReader

            DGW1.Rows.Clear()

            If read.HasRows Then
                DGW1.Rows.Clear()
                ' When several samples match, the ID read last is the one kept.
                While read.Read
                    lblID.Text = Trim(read("ID"))
                End While
            End If

            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally             'used to dispose connection
            cn.Dispose()
        End Try

        ' The analyser's values for that sample, in the grid's columns: name, result, ID, code.
        Query = "SELECT `TestName`,`Value`,`ID`,`TestCode` FROM `sysmex`.`tests`  where `SID` = @SEQ order by `ID` asc;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@SEQ", lblID.Text)
            read = cmd.ExecuteReader

            DGW1.Rows.Clear()

            If read.HasRows Then
                DGW1.Rows.Clear()
                While read.Read
                    ' Curve values are semicolon-separated. Empty entries are skipped but still
                    ' advance x, so gaps keep their positions: "5;;7" plots (0,5) and (2,7).
                    If read("TestCode") = "WBC CURVE" Then
                        'fill wbc chart
                        Dim arr As Array
                        Dim n As Integer
                        arr = Trim(read("Value")).Split(";")
                        n = 0
                        For Each ele As Object In arr
                            If ele <> "" Then
                                WBC.Series("WBC").Points.AddXY(n, ele)
                            End If
                            n = n + 1
                        Next
                    ElseIf read("TestCode").contains("THRESHOLDS") Then
                        'do nothing
                    ElseIf read("TestCode") = "RBC CURVE" Then
                        'fill rbc chart
                        Dim arr As Array
                        Dim n As Integer
                        arr = Trim(read("Value")).Split(";")
                        n = 0
                        For Each ele As Object In arr
                            If ele <> "" Then
                                RBC.Series("WBC").Points.AddXY(n, ele)
                            End If
                            n = n + 1
                        Next
                    ElseIf read("TestCode") = "PLT CURVE" Then
                        'fill PLT Chart
                        Dim arr As Array
                        Dim n As Integer
                        arr = Trim(read("Value")).Split(";")
                        n = 0
                        For Each ele As Object In arr
                            If ele <> "" Then
                                PLT.Series("WBC").Points.AddXY(n, ele)
                            End If
                            n = n + 1
                        Next
                    ElseIf read("TestCode").contains("ALARMS") Then
                        'do nothing
                    Else
                        ' The grid columns are name, value, test ID and test code. UpdateTests
                        ' reads columns 1 and 2, and UpdateDifferential matches on column 3. Rows
                        ' whose code contains THRESHOLDS or ALARMS reach neither the grid nor a
                        ' chart.
                        DGW1.Rows.Add(Trim(read("TestName")), Trim(read("Value")), read("ID"), Trim(read("TestCode")))
                    End If

                End While
            End If

            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally             'used to dispose connection
            cn.Dispose()
        End Try
        ' Blocks the user from adding rows once the grid is filled, so every row came from a tests
        ' record.
        DGW1.AllowUserToAddRows = False
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click

        ' Clearing cboOrder fires cboOrder_TextChanged, which reloads the grid from the bill
        ' number after the values are saved.
        UpdateTests(lblID.Text)
        cboOrder.Text = ""
        ' Only a six-character bill number moves the bill status. Bills at status "0", "2" or "3"
        ' go to "2", and any other status goes to "5".
        If Len(TxtBill.Text) = 6 Then
            If mdiform.BillStatus = "0" Or mdiform.BillStatus = "2" Or mdiform.BillStatus = "3" Then
                UpdateBill(TxtBill.Text, "2")
            Else
                UpdateBill(TxtBill.Text, "5")
            End If
        End If
        mdiform.PopulateTree()
        tech.LoadStatus()

    End Sub

    ''' <summary>
    ''' The MXD% fix must run first, so the corrected value is already in the grid when the rows are
    ''' written. The sample's SID is then set to the bill number, which lets a later bill lookup
    ''' find this sample.
    ''' </summary>
    Private Sub UpdateTests(ByVal SeqNo As String)
        UpdateDifferential()
        Query = "UPDATE `Sysmex`.`Sample`  SET  `SID` =@SID where `ID`=@ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@SID", TxtBill.Text)
            cmd.Parameters.AddWithValue("@ID", SeqNo & "")
            Dim r As Integer
            r = cmd.ExecuteNonQuery

            If r > 0 Then

            Else
                MsgBox("Record is not Updated")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally             'used to dispose connection
            cn.Dispose()
        End Try

        Dim res As String
        Dim tid As String

        'UPDATE TESTS
        For n As Integer = 0 To DGW1.Rows.Count - 1 Step 1
            ' Values in column 2 (test ID) and column 1 (result) are appended to "" so that an
            ' empty cell becomes an empty string. Each row opens and closes cn for its own UPDATE.
            tid = DGW1.Rows(n).Cells(2).Value
            res = DGW1.Rows(n).Cells(1).Value
            Query = "UPDATE `Sysmex`.`Tests`  SET  `Value` =@Value where `ID`=@ID;"
            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@Value", res & "")
                cmd.Parameters.AddWithValue("@ID", tid & "")
                Dim r As Integer
                r = cmd.ExecuteNonQuery

                If r > 0 Then

                Else
                    MsgBox("Record is not Updated")
                End If
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally             'used to dispose connection
                cn.Dispose()
            End Try
        Next

        ' Shown after the loop no matter how the individual updates turned out.
        MsgBox("CBC Values Saved")
    End Sub

    ''' <summary>
    ''' Makes the six differential percentages total 100 by changing only the MXD% row. Codes are
    ''' matched on grid column 3. MONO% is read into nEO0 and BAND% into nNE2. Cell values are
    ''' converted to Double implicitly, and if MXD% appears more than once, the last row is the one
    ''' adjusted.
    ''' </summary>
    Private Sub UpdateDifferential()
        Dim nLY0, nMO0, nNE0, nEO0, nBA0, nTOT, nNE2 As Double
        Dim nIndex As Integer = -1
        For Each row In DGW1.Rows
            If row.cells(3).value = "LYM%" Then
                nLY0 = row.cells(1).value
            ElseIf row.cells(3).value = "MXD%" Then
                nMO0 = row.cells(1).value
                nIndex = row.Index
            ElseIf row.cells(3).value = "NEUT%" Then
                nNE0 = row.cells(1).value
            ElseIf row.cells(3).value = "MONO%" Then
                nEO0 = row.cells(1).value
            ElseIf row.cells(3).value = "BASO%" Then
                nBA0 = row.cells(1).value
            ElseIf row.cells(3).value = "BAND%" Then
                nNE2 = row.cells(1).value
            End If
        Next

        nTOT = nLY0 + nMO0 + nNE0 + nEO0 + nBA0 + nNE2

        ' A total of exactly 100, or a grid with no MXD% row, leaves the grid untouched.
        If nIndex = -1 Then Exit Sub
        ' Both branches give 100 minus the other five percentages, formatted to one decimal.
        ' Example: LYM 30, NEUT 60, MONO 5, BASO 1, BAND 0 and MXD 6 total 102, so MXD becomes
        ' 4.0. With MXD at 2 the total is 98, and MXD again becomes 4.0.
        If Val(nTOT) > 100 Then 'minus mo0
            DGW1.Rows(nIndex).Cells(1).Value = Format((100 - nLY0 - nNE0 - nEO0 - nBA0 - nNE2), "0.0")
        ElseIf Val(nTOT) < 100 Then 'plus mo0
            DGW1.Rows(nIndex).Cells(1).Value = Format((nMO0 + (100 - nTOT)), "0.0")
        End If

    End Sub

    Private Sub UpdateBill(ByVal BillNo As String, ByVal sValue As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`Bill`  SET  `Status` =@Status where `BillNo`=@BillNo;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Status", sValue & "")
            cmd.Parameters.AddWithValue("@BillNo", TxtBill.Text)
            Dim r As Integer
            r = cmd.ExecuteNonQuery

            If r > 0 Then
                ' Recording the new status in mdiform.BillStatus means the next save's status
                ' choice starts from it.
                mdiform.BillStatus = sValue
            Else
                MsgBox("Record is not Updated")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally 'used to dispose connection
            cn.Dispose()
        End Try
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub LoadOrders(ByVal ODate As String)

        ' Clearing the text fires cboOrder_TextChanged, which reloads the grid from the bill
        ' number.
        cboOrder.Items.Clear()
        cboOrder.Text = ""
        ' Compares the date as a yyyy-MM-dd string, the same format SDatePicker_ValueChanged
        ' passes in.
        Query = "SELECT Id  FROM `Sysmex`.`Sample` where DATE_FORMAT(`Date`, '%Y-%m-%d')=@ODate;"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ODate", ODate & "")
            read = cmd.ExecuteReader
            If read.HasRows Then

                While read.Read
                    cboOrder.Items.Add(read("Id"))

                End While
            End If
            read.Close()
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally             'used to dispose connection
            cn.Dispose()
        End Try
    End Sub

    Private Sub cboOrder_TextChanged(sender As Object, e As EventArgs) Handles cboOrder.TextChanged
        DGW1.Rows.Clear()
        ' An empty order selection falls back to the bill number, so the grid shows the bill's
        ' sample again.
        If cboOrder.Text <> "" Then
            LoadResults(Trim(cboOrder.Text), "ID")
        Else
            LoadResults(Trim(TxtBill.Text), "BillNo")
        End If
    End Sub

    Private Sub SDatePicker_ValueChanged(sender As Object, e As EventArgs) Handles SDatePicker.ValueChanged
        LoadOrders(SDatePicker.Value.ToString("yyyy-MM-dd"))
    End Sub

    Private Sub ChkEosin_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEosin.CheckedChanged
        mdiform.PrintEosin = ChkEosin.Checked
    End Sub

End Class
