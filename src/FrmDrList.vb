' Lets the user browse and edit one table in the client's schema, chosen by the form's title.
' DefaultValues is searched on Test, Location on Location, and any other title on Name. Setting
' the title or searching loads rows into DT through the adapter da, which has a command builder
' attached so that later Update calls write back the grid's deletions and edits. Adding a record
' runs a direct INSERT and then reloads, which rebuilds DT and da. The loading and inserting
' methods share the one connection cn, and dataChanged tracks unsaved cell edits for the close
' prompt.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Public Class FrmDrList
    Private Query As String
    ''' <summary>
    ''' One connection serves every query here; each loading or inserting method opens it, then
    ''' closes and disposes it in Finally, so these methods must not overlap.
    ''' </summary>
    Private cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Private read As MySqlDataReader
    ''' <summary>
    ''' Holds the adapter from the most recent load, so delete and save write against whichever
    ''' table and filter were loaded last.
    ''' </summary>
    Private da As MySqlDataAdapter
    ''' <summary>
    ''' Replaced on every load; the grid is bound to it, and save and delete update it.
    ''' </summary>
    Private DT As New DataTable
    ''' <summary>
    ''' The row the next stepping search starts from, which is one past the last match.
    ''' </summary>
    Private gridRow As Integer = 0
    ''' <summary>
    ''' The column being tested; it stays on the matched column so the next search can clear that
    ''' cell's highlight.
    ''' </summary>
    Private gridColumn As Integer = 0
    ''' <summary>
    ''' Set by any cell edit and cleared only by a successful save.
    ''' </summary>
    Private dataChanged As Boolean = False
    ''' <summary>
    ''' Suggestion lists for the editing box in DefaultValues mode: sections, test names, and
    ''' yes/no.
    ''' </summary>
    Dim AutoSection As New AutoCompleteStringCollection()
    Dim AutoTests As New AutoCompleteStringCollection()
    Dim YesNo As New AutoCompleteStringCollection()

    ''' <summary>
    ''' Fills the Section suggestions with each distinct section of the client's TestDetails table,
    ''' clearing first so repeated loads do not add duplicates.
    ''' </summary>
    Private Sub LoadAutocSection()
        AutoSection.Clear()
        Try
            cn.Open()
            Query = "SELECT Distinct Section FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoSection.Add(read.Item("Section"))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Without DISTINCT, a test name stored twice is suggested twice.
    ''' </summary>
    Private Sub LoadAutocTests()
        AutoTests.Clear()
        Try
            cn.Open()
            Query = "SELECT Name FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoTests.Add(read.Item("Name"))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new DataTable and adapter and rebinds the grid, so unsaved edits in the old table
    ''' are dropped. The search text plus % gives a prefix match: typing Ab loads only rows whose
    ''' key column starts with Ab, and an empty box loads every row.
    ''' </summary>
    Private Sub LoadDoctors()
        DT = New DataTable
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        If Me.Text = "DefaultValues" Then
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`" & Me.Text & "` where `Test` Like @Search Order By Test;"
        ElseIf Me.Text = "Location" Then
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`" & Me.Text & "` where `Location` Like @Search;"
        Else
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`" & Me.Text & "` where `Name` Like @Search;"
        End If


        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = Query
            cmd.Connection = cn
            cmd.Parameters.AddWithValue("@Search", TxtSearch.Text & "%")
            da = New MySqlDataAdapter(cmd)
            da.Fill(DT)
            ' The builder attaches itself to da, so da.Update can later generate the INSERT,
            ' UPDATE and DELETE statements from this SELECT.
            Dim commandbuiderh As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            ' Widths are set by fixed index for each table's layout: four columns for
            ' DefaultValues, two for Location, five otherwise; column 0 stays read-only in all
            ' three.
            If Me.Text = "DefaultValues" Then
                DGW1.Columns(0).ReadOnly = True
                DGW1.Columns(0).Width = 40
                DGW1.Columns(1).Width = 220
                DGW1.Columns(2).Width = 200
                DGW1.Columns(3).Width = 250
            ElseIf Me.Text = "Location" Then
                DGW1.Columns(0).ReadOnly = True
                DGW1.Columns(0).Width = 40
                DGW1.Columns(1).Width = 400
            Else
                DGW1.Columns(0).ReadOnly = True
                DGW1.Columns(0).Width = 40
                DGW1.Columns(1).Width = 220
                DGW1.Columns(2).Width = 200
                DGW1.Columns(3).Width = 150
                DGW1.Columns(4).Width = 230
            End If
            cmd.Dispose()
            cmd = Nothing
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridRow = 0
        gridColumn = 0
    End Sub

    ''' <summary>
    ''' Steps through cells from gridRow and highlights the first cell whose text contains the
    ''' search box text, ignoring case. For example, a match at row 2, column 1 leaves gridRow 3 and
    ''' gridColumn 1, so the next call clears that cell and resumes at row 3.
    ''' </summary>
    Private Sub SearchDr(DrName As String)
        If gridRow > 0 Then
            DGW1.Rows(gridRow - 1).Cells(gridColumn).Style.BackColor = Color.White
        End If
        gridColumn = 0
        ' Once the previous pass has reached the end, the search wraps to the first row.
        If gridRow = DGW1.Rows.Count Then
            gridRow = 0
        End If
        Dim valSearch As String = TxtSearch.Text
        Dim rowIndex As Integer
        For rowIndex = gridRow To DGW1.Rows.Count - 1
            ' The loop variable only counts the columns; gridColumn is the index actually used to
            ' fetch the cell.
            For Each column As DataGridViewColumn In DGW1.Columns
                Dim cell As DataGridViewCell = DGW1.Rows(rowIndex).Cells(gridColumn)
                If cell.Value <> Nothing Then
                    If cell.Value.ToString.ToLower.Contains(valSearch.ToLower) Then

                        cell.Style.BackColor = Color.Lavender
                        DGW1.FirstDisplayedScrollingRowIndex = rowIndex

                        gridRow = rowIndex + 1
                        Exit Sub
                    End If
                End If
                gridColumn += 1

            Next
            gridColumn = 0
        Next
        ' After a full pass with no match, the For variable ends at Rows.Count, so the next call
        ' wraps to row 0.
        gridRow = rowIndex
    End Sub

    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Inserts a record holding only its key value, with empty strings in the other text columns,
    ''' and reloads the grid only when a row was actually inserted.
    ''' </summary>
    Private Sub AddDoctor(DrName As String)
        Dim Status As Boolean = False
        If Me.Text = "DefaultValues" Then
            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`" & Me.Text & "` (`Test`,`Value`,`Section`)VALUES"
            Query = Query + "(@Name,'','')"
        ElseIf Me.Text = "Location" Then
            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`" & Me.Text & "` (`Location`)VALUES"
            Query = Query + "(@Name)"
        Else
            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`" & Me.Text & "` (`Name`,`Address`,`Phone`,`Email`)VALUES"
            Query = Query + "(@Name,'','','')"
        End If

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Name", DrName)
            Dim row As Integer = cmd.ExecuteNonQuery
            If row > 0 Then
                MsgBox(Me.Text & " Added Successfully")
                Status = True
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        If Status Then LoadDoctors()
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CboDr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made: set first in Load, the window is
        ' made a second time, which can hang while another child is maximized.
        MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' Places the form inside the main window and prepares the autocomplete lists before the user
    ''' can edit.
    ''' </summary>
    Private Sub FrmDrList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        Me.Left = 50
        Me.Top = 50
        LoadAutocSection()
        LoadAutocTests()
        ' Columns(5) must already exist when the form loads; otherwise this line throws.
        DGW1.Columns(5).Visible = False
        YesNo.Add("yes")
        YesNo.Add("no")
    End Sub

    ''' <summary>
    ''' Setting the title both names the table and loads it, and every later title change reloads
    ''' it.
    ''' </summary>
    Private Sub FrmDrList_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        LoadDoctors()
    End Sub

    Private Sub BtnDelete_Click_1(sender As System.Object, e As System.EventArgs) Handles BtnDelete.Click
        Dim Ans As Object
        Ans = InputBox("Type ""YES"" to delete the Name: " & vbCrLf & vbCrLf & DGW1.CurrentRow.Cells(1).Value, "Delete " & Me.Text, "NO")
        ' Only YES, in any letter case and with surrounding spaces allowed, deletes the row; the
        ' default NO or a cancelled box (empty text) leaves it.
        If Trim(Ans).ToLower = "YES".ToLower Then
            ' Deleting the grid row's bound item marks its DataRow as deleted (and drops the grid
            ' row), and Update then sends the DELETE.
            CType(DGW1.CurrentRow.DataBoundItem, DataRowView).Delete()
            ' Update sends the DELETE at once, separately from Save.
            da.Update(DT)
        End If
    End Sub

    Private Sub BtnAdd_Click_1(sender As System.Object, e As System.EventArgs) Handles BtnAdd.Click
        Dim Ans As Object
        Ans = InputBox("Please " & Me.Text & " Name", "Add New " & Me.Text)
        ' A blank or cancelled entry adds nothing.
        If Trim(Ans) <> "" Then
            AddDoctor(Ans)
            ' Scrolls to the bottom of the reloaded grid.
            DGW1.FirstDisplayedScrollingRowIndex = DGW1.Rows.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' The button reloads with the prefix filter rather than running the stepping cell search.
    ''' </summary>
    Private Sub BtnSearch_Click_1(sender As System.Object, e As System.EventArgs) Handles BtnSearch.Click
        LoadDoctors()
    End Sub

    ''' <summary>
    ''' EndEdit commits the value still being typed into the DataTable and EndCurrentEdit ends the
    ''' row's edit, otherwise Update would not see the last edit. Nulls are then replaced with an
    ''' empty string or 0, and only database errors are caught here.
    ''' </summary>
    Private Sub BtnSave_Click_1(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        ' Nothing was loaded when the load could not reach the database.
        If da Is Nothing Then Exit Sub
        Try
            Dim r As DataRow
            Dim c As DataColumn
            'Get rid of empty cells
            DGW1.EndEdit()
            Me.BindingContext(DT).EndCurrentEdit()

            ' Select() leaves out the rows deleted in the grid, whose fields can't be read.
            For Each r In DT.Select()
                ' Any non-string column receives Int32 0, so a null in a numeric column is saved
                ' as 0.
                For Each c In DT.Columns
                    If r.IsNull(c) Then
                        If (c.DataType Is Type.GetType("System.String")) Then
                            r.SetField(Of String)(c, "")
                        Else
                            r.SetField(Of Int32)(c, 0)
                        End If
                    End If
                Next
            Next
            da.Update(DT)
            MsgBox("Data saved Successfully")
            ' Cleared only after Update succeeds, so a failed save still triggers the close
            ' prompt.
            dataChanged = False
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        ' Unsaved edits lead to a Yes/No prompt, and only Yes closes the form.
        If dataChanged Then
            Dim reply As String = (MsgBox("Do You Want To Close Without Saving ?", MsgBoxStyle.YesNo))
            If reply = vbYes Then
                Me.Close()
            Else
                Exit Sub
            End If
        Else
            Me.Close()
        End If

    End Sub

    Private Sub DGW1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    ''' <summary>
    ''' Any change to any cell counts as unsaved work until the next successful save.
    ''' </summary>
    Private Sub DGW1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        dataChanged = True
    End Sub

    ''' <summary>
    ''' DefaultValues only: gives the cell's editing TextBox suggestions that match the column being
    ''' edited.
    ''' </summary>
    Private Sub DGW1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGW1.EditingControlShowing
        If Me.Text = "DefaultValues" Then
            Dim tb As TextBox = TryCast(e.Control, TextBox)
            If tb IsNot Nothing Then
                ' Indexes follow the DefaultValues layout: 1 is Test, 3 is Section, and 4 takes
                ' yes or no.
                If DGW1.CurrentCell.ColumnIndex = 3 Then '"Section"
                    tb.AutoCompleteMode = AutoCompleteMode.Suggest
                    tb.AutoCompleteCustomSource = AutoSection
                    tb.AutoCompleteSource = AutoCompleteSource.CustomSource
                ElseIf DGW1.CurrentCell.ColumnIndex = 1 Then '"Test"
                    tb.AutoCompleteMode = AutoCompleteMode.Suggest
                    tb.AutoCompleteCustomSource = AutoTests
                    tb.AutoCompleteSource = AutoCompleteSource.CustomSource
                ElseIf DGW1.CurrentCell.ColumnIndex = 4 Then
                    tb.AutoCompleteMode = AutoCompleteMode.Suggest
                    tb.AutoCompleteCustomSource = YesNo
                    tb.AutoCompleteSource = AutoCompleteSource.CustomSource
                Else
                    ' The grid reuses one editing TextBox, so other columns must switch
                    ' suggestions off, or they would keep the previous column's list.
                    tb.AutoCompleteMode = AutoCompleteMode.None
                End If
            End If
        End If
    End Sub

    Private Sub TxtSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtSearch.KeyDown
        ' Enter reloads with the current prefix, as the search button does.
        If e.KeyCode = Keys.Enter Then
            LoadDoctors()
        End If
    End Sub

    Private Sub TxtSearch_MarginChanged(sender As Object, e As EventArgs) Handles TxtSearch.MarginChanged

    End Sub

    Private Sub TxtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtSearch.TextChanged
    End Sub
End Class
