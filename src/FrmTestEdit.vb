' A form for browsing, filtering, adding, editing and deleting rows of the client's TestDetails
' table in a grid. LoadTests (section prefix) and FilterTests (name substring plus section prefix)
' each replace DT and the adapter da, rebind the grid and lay out its columns by index. The save,
' delete and reference-text handlers then write changes back through da. The fields cn, DT, da,
' gridRow and gridColumn are shared by all methods. Load fills the grid with LoadTests before
' LoadAutocSection fills the section lists.
Imports MySql.Data.MySqlClient
Public Class FrmTestEdit
    Dim Query As String
    ''' <summary>
    ''' A single connection built once per form from the main window's address and port; each method
    ''' opens and closes this same object.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim read As MySqlDataReader
    Dim da As MySqlDataAdapter
    Dim DT As New DataTable
    ''' <summary>
    ''' Set by any cell edit and cleared after a successful save.
    ''' </summary>
    Dim DataChanged As Boolean = False
    ''' <summary>
    ''' Search cursor for SearchTest: gridRow is one past the row of the last match, and 0 means
    ''' start from the top; gridColumn is the column being checked.
    ''' </summary>
    Dim gridRow As Integer = 0
    Dim gridColumn As Integer = 0
    ''' <summary>
    ''' Filled with the distinct Section values and used as the suggestion list while a Section cell
    ''' is edited.
    ''' </summary>
    Dim AutoSection As New AutoCompleteStringCollection

    ''' <summary>
    ''' Reads each distinct Section once and adds it to both the autocomplete list and the combo
    ''' box; only AutoSection is cleared first, so the combo box keeps any items it already has.
    ''' </summary>
    Private Sub LoadAutocSection()
        AutoSection.Clear()
        Try
            cn.Open()
            ''''''Load Section
            Query = "SELECT Distinct Section FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If (read.HasRows) Then
                Do While read.Read
                    AutoSection.Add(read("Section"))
                    CboSection.Items.Add(read("Section"))
                Loop
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub FrmTestEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub CampResult_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        DGW1.Width = Me.Width - 50
        DGW1.Height = Me.Height - 150
    End Sub
    ''' <summary>
    ''' tFilter is a Section prefix: "" becomes "%" and matches all rows, while "Bio" becomes "Bio%"
    ''' and matches any section starting with those letters.
    ''' </summary>
    Private Sub LoadTests(ByVal tFilter As String)
        ' A new table takes the old one's place and the grid is unbound before the refill and
        ' bound again after it, so AutoGenerateColumns builds the columns again from the new
        ' result. A new adapter is made on each load.
        DT = New DataTable
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestDetails` where `Section` like @Section order by `Name` Asc;"
        Try
            cn.Open()
            Dim Com As New MySqlCommand
            Com.CommandType = CommandType.Text
            Com.CommandText = Query
            Com.Connection = cn
            Com.Parameters.AddWithValue("@Section", tFilter & "%")

            da = New MySqlDataAdapter(Com)
            da.Fill(DT)
            ' The command builder derives INSERT, UPDATE and DELETE commands from the SELECT,
            ' which is what lets da.Update write grid edits back later.
            Dim dbcmd As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            ' These indexes follow the table's column order. Freezing column 3 also freezes the
            ' columns to its left, so the first columns stay in view while scrolling sideways.
            DGW1.Columns(0).ReadOnly = True
            DGW1.Columns(0).Frozen = True
            DGW1.Columns(0).Width = 40
            DGW1.Columns(1).Width = 220
            DGW1.Columns(1).Frozen = True
            DGW1.Columns(2).Visible = False
            DGW1.Columns(3).Width = 220
            DGW1.Columns(3).Frozen = True
            DGW1.Columns(4).Width = 70
            DGW1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGW1.Columns(5).Width = 70
            DGW1.Columns(6).Visible = False
            DGW1.Columns(9).Visible = False
            DGW1.Columns(10).Visible = False
            DGW1.Columns(7).Width = 100
            DGW1.Columns(8).Width = 220
            ' Sorting stays off so grid row N stays DT.Rows(N); save_Click relies on that when it
            ' maps the current grid row to a DataRow.
            For Each dc As Object In DGW1.Columns
                dc.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Com.Dispose()
            Com = Nothing
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
  
    
    ''' <summary>
    ''' Commits pending grid edits, replaces NULLs, then sends every added, changed or deleted row
    ''' in DT to the database in one Update.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' Nothing was loaded when the load could not reach the database.
        If da Is Nothing Then Exit Sub
        Try
            ' EndEdit commits the open cell to the grid, and EndCurrentEdit pushes it into the
            ' DataRow; without both, the last typed value would not count as a change for Update.
            DGW1.EndEdit()
            Me.BindingContext(DT).EndCurrentEdit()

            ' NULL cells are written as "" for string columns and 0 for all others before saving,
            ' so the database gets empty or zero values instead of NULL.
            ' Select() leaves out the rows deleted in the grid, whose fields can't be read.
            For Each row As DataRow In DT.Select()
                For Each column As DataColumn In DT.Columns
                    If row.IsNull(column) Then
                        If column.DataType = Type.GetType("System.String") Then
                            row.SetField(column, "")
                        Else
                            row.SetField(column, 0)
                        End If
                    End If
                Next
            Next
            ' Runs the builder's commands for each changed row and marks the rows unchanged
            ' afterwards, so a second save sends nothing new.
            da.Update(DT)
            MsgBox("Data saved Successfully")
            DataChanged = False
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made: set first in Load, the window is
        ' made a second time, which can hang while another child is maximized.
        MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' Sizes the form to the main window's space left of Panel1 and above the status strip, then
    ''' loads every test (empty prefix) and the section lists.
    ''' </summary>
    Private Sub FrmTestEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.MdiParent = mdiform
        Me.Left = 0
        Me.Top = 0
        Me.Width = mdiform.Panel1.Left - 15
        Me.Height = mdiform.StatusStrip1.Top - 40
        LoadTests("")
        LoadAutocSection()
    End Sub

    Private Sub TxtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same database filter as the search button.
            FilterTests()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged
        ' New search text restarts the in-grid search from the first cell.
        gridRow = 0
        gridColumn = 0
    End Sub
    ''' <summary>
    ''' Searches the grid cells, starting at row gridRow, for the first one whose text contains
    ''' TxtSearch's text, ignoring case. It highlights that cell, scrolls to its row and sets
    ''' gridRow to the next row, so each call moves on. For example, a match in row 4 sets gridRow
    ''' to 5, and the next call clears that highlight and resumes at row 5.
    ''' </summary>
    Private Sub SearchTest(ByVal TestName As String)
        If gridRow > 0 Then
            ' gridColumn still holds the column of the last match here, because it is reset only
            ' after this step.
            DGW1.Rows(gridRow - 1).Cells(gridColumn).Style.BackColor = Color.White
        End If

        gridColumn = 0
        ' A cursor left at the end by a fruitless pass wraps back to the top.
        If gridRow = DGW1.Rows.Count Then gridRow = 0
        Dim searchValue As String = TxtSearch.Text
        Dim i As Integer
        For i = gridRow To DGW1.Rows.Count - 1
            ' The column loop only counts columns; gridColumn is what indexes the cell, and it is
            ' reset to 0 for each row.
            For Each column As DataGridViewColumn In DGW1.Columns
                Dim cell As DataGridViewCell = DGW1.Rows(i).Cells(gridColumn)
                If Not IsDBNull(cell.Value) And Not IsNothing(cell.Value) Then
                    If cell.Value.ToString.ToLower().Contains(searchValue.ToLower()) Then
                        cell.Style.BackColor = Color.Lavender
                        DGW1.FirstDisplayedScrollingRowIndex = i
                        gridRow = i + 1
                        Exit Sub
                    End If
                End If
                gridColumn += 1
            Next
            gridColumn = 0
        Next
        ' With no match the loop leaves i at Rows.Count, so the next call wraps through the check
        ' above.
        gridRow = i
      End Sub
    ''' <summary>
    ''' Works like LoadTests but also matches the name, and its column layout leaves columns 9 and
    ''' 10 visible.
    ''' </summary>
    Private Sub FilterTests()
        DT = New DataTable
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestDetails` where `Name` like @Name and `Section` like @Section order by `Name` Asc;"
        Try
            cn.Open()
            Dim Com As New MySqlCommand
            Com.CommandType = CommandType.Text
            Com.CommandText = Query
            Com.Connection = cn
            ' Surrounding % signs match the text anywhere in the name, while the section text
            ' matches only as a prefix.
            Com.Parameters.AddWithValue("@Name", "%" & TxtSearch.Text & "%")
            Com.Parameters.AddWithValue("@Section", CboSection.Text & "%")

            da = New MySqlDataAdapter(Com)
            da.Fill(DT)
            Dim dbcmd As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            DGW1.Columns(0).ReadOnly = True
            DGW1.Columns(0).Frozen = True
            DGW1.Columns(0).Width = 40
            DGW1.Columns(1).Width = 220
            DGW1.Columns(1).Frozen = True
            DGW1.Columns(2).Visible = False
            DGW1.Columns(3).Width = 220
            DGW1.Columns(3).Frozen = True
            DGW1.Columns(4).Width = 70
            DGW1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGW1.Columns(5).Width = 70
            DGW1.Columns(6).Visible = False
            DGW1.Columns(7).Width = 100
            DGW1.Columns(8).Width = 220
            For Each dc As Object In DGW1.Columns
                dc.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Com.Dispose()
            Com = Nothing
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

    End Sub
    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        FilterTests()
    End Sub

    ''' <summary>
    ''' Inserts a row that holds only the given name, with blank text fields and a rate of 0.00.
    ''' AllOK is read after the Finally, so the grid is reloaded in full only when the insert
    ''' reported at least one row.
    ''' </summary>
    Private Sub AddTest(ByVal TestName As String)
        Dim AllOK As Boolean = False
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`TestDetails` (`Name`,`Description`,`Section`,`SubSection`,`Units`,`NormalRanges`,`NormalF`,`NormalC`,`Rate`,`LowValue`,`HighValue`,`Methord`)VALUES"
        Query &= "(@Name,'','','','','','','','0.00','','','')"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Name", TestName)
            Dim rows As Integer = cmd.ExecuteNonQuery
            If (rows > 0) Then
                MsgBox("Test Added Successfully")
                AllOK = True ''''''''''New added test
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()

        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        If AllOK Then LoadTests("")
    End Sub
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim TestName As Object = InputBox("Please Enter New Test Name", "Add New Test", "")
        ' Trim makes a blank or all-space entry, or a cancelled box that returns "", skip the
        ' insert.
        If Not Trim(TestName) = "" Then
            AddTest(TestName)
            ' Scrolls the reloaded grid to its last row.
            DGW1.FirstDisplayedScrollingRowIndex = DGW1.Rows.Count - 1
        End If
    End Sub

    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        ' The prompt shows the current row's column 1 value and defaults to "NO", so pressing OK
        ' without typing deletes nothing.
        Dim TestName As Object = InputBox("Type ""YES"" to delete the below test: " & vbCrLf & vbCrLf & DGW1.CurrentRow.Cells(1).Value, "Delete Test", "NO")
        ' Both sides are lowercased, so "Yes" or "yes" also confirm.
        If Trim(TestName).ToLower = "YES".ToLower Then
            ' Deleting the grid row's bound item marks its DataRow as deleted. The Update that follows sends
            ' the DELETE at once, together with any other edits still pending in DT.
            CType(DGW1.CurrentRow.DataBoundItem, DataRowView).Delete()
            da.Update(DT)
        End If
    End Sub

    Private Sub DGW1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        ' For columns 8, 9, 10 and 14, a text box under the grid shows the cell's value for longer
        ' editing; save_Click writes it back. Any other column hides the box.
        If DGW1.CurrentCell.ColumnIndex = 8 Or DGW1.CurrentCell.ColumnIndex = 9 Or DGW1.CurrentCell.ColumnIndex = 10 Or DGW1.CurrentCell.ColumnIndex = 14 Then
            TxtRef.Top = DGW1.Bottom - TxtRef.Height - 30
            TxtRef.Visible = True
            TxtRef.Text = Convert.ToString(DGW1.CurrentCell.Value)
        Else
            TxtRef.Visible = False
        End If
    End Sub
    Private Sub DGW1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        ' Fires for each cell change, including values the grid sets itself.
        DataChanged = True
    End Sub
    
    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick
        
    End Sub
    
    Private Sub txtRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        
    End Sub
    Private Sub txtRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub
    Private Sub saveRef_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles saveRef.Opening
        
    End Sub
    Private Sub save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save.Click
        ' Writes the box's text into the DataRow at the grid's current row and column index, then
        ' saves at once. The row mapping holds only while the grid and DT share the same order.
        DT.Rows(DGW1.CurrentRow.Index).SetField(DGW1.CurrentCell.ColumnIndex, TxtRef.Text)
        da.Update(DT)
        TxtRef.Visible = False
    End Sub
    
    Private Sub DGW1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGW1.EditingControlShowing
        ' The grid reuses one editing text box across columns, so autocomplete has to be turned
        ' off for other columns, or Section suggestions would carry over to them.
        Dim control As TextBox = TryCast(e.Control, TextBox)
        If (Not control Is Nothing) Then
            If DGW1.CurrentCell.ColumnIndex = 3 Then
                control.AutoCompleteMode = Windows.Forms.AutoCompleteMode.Suggest
                control.AutoCompleteCustomSource = AutoSection
                control.AutoCompleteSource = Windows.Forms.AutoCompleteSource.CustomSource
            Else
                control.AutoCompleteMode = Windows.Forms.AutoCompleteMode.None
            End If
        End If
    End Sub

    Private Sub CboSection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboSection.SelectedIndexChanged
        ' Choosing a section reloads from the database with that section as the prefix, ignoring
        ' the name search text.
        LoadTests(CboSection.SelectedItem.ToString)
    End Sub

    Private Sub ChkRanges_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRanges.CheckedChanged
        ' Checked hides the descriptive columns, narrows column 1 and fits columns 8 to 10 to
        ' their content. Unchecked shows them again with fixed widths; columns 2 and 6 stay hidden
        ' either way.
        If ChkRanges.Checked Then
            DGW1.Columns(3).Visible = False
            DGW1.Columns(4).Visible = False
            DGW1.Columns(5).Visible = False
            DGW1.Columns(7).Visible = False
            DGW1.Columns(11).Visible = False
            DGW1.Columns(12).Visible = False
            DGW1.Columns(13).Visible = False
            DGW1.Columns(1).Width = 150
            DGW1.AutoResizeColumn(8)
            DGW1.AutoResizeColumn(9)
            DGW1.AutoResizeColumn(10)
        Else
            DGW1.Columns(3).Visible = True
            DGW1.Columns(4).Visible = True
            DGW1.Columns(5).Visible = True
            DGW1.Columns(7).Visible = True
            DGW1.Columns(11).Visible = True
            DGW1.Columns(12).Visible = True
            DGW1.Columns(13).Visible = True
            DGW1.Columns(1).Width = 220
            DGW1.Columns(8).Width = 100
            DGW1.Columns(9).Width = 100
            DGW1.Columns(10).Width = 100
        End If
    End Sub

    Private Sub TxtRef_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRef.TextChanged

    End Sub
End Class
