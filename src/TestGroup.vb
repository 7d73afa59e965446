' Maintains named groups of tests held in the testgroup table of the database named by
' mdiform.ClientID. DGW1 lists the groups, and entering one of its rows fills DgwTestList from
' that group's Tests column, a comma-ended list of tokens such as "T7,G3,", where T marks a test
' ID and G marks a group ID. The search panel GrpTests fills DgwTests from both testgroup and
' testdetails, and any row picked there is appended to DgwTestList. BtnSave turns DgwTestList back
' into tokens in grid order and stores them after rejecting a group that would contain itself.
' Query, read, raw and cn are shared by most methods, and each method opens cn, then closes and
' disposes it in turn.
Imports MySql.Data.MySqlClient
Public Class TestGroup
    ''' <summary>
    ''' Each method opens this connection, runs its command, closes it and disposes it in Finally.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    ''' <summary>
    ''' LoadTest and LoadGroup run inside LoadTestList's read loop while its reader on cn is still
    ''' open, and a MySqlConnection allows only one open data reader at a time, so they query
    ''' through this second connection.
    ''' </summary>
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim Query As String
    Dim Query1 As String
    ''' <summary>
    ''' read belongs to cn and read1 to cn1, so the nested member loads do not replace the reader
    ''' the outer loop is still reading.
    ''' </summary>
    Dim read, read1 As MySqlDataReader
    ''' <summary>
    ''' Reused five-cell row: ID, name, section, code and kind. BtnSave checks the kind cell only
    ''' for "GROUP", so the "TEST" and "Test" kinds both become T tokens.
    ''' </summary>
    Dim raw() As String
    ''' <summary>
    ''' Holds the ID of the group whose members are shown in DgwTestList. It is set in
    ''' DGW1_CellEnter and used as the WHERE ID by BtnSave and SaveGroupTests.
    ''' </summary>
    Dim SelectedGroup As String
    ''' <summary>
    ''' Holds the trimmed value a DGW1 cell had when it was entered. DGW1_CellEndEdit compares
    ''' against it so that an edit that changes nothing writes nothing.
    ''' </summary>
    Dim TempGroupValue As String
    ''' <summary>
    ''' Stays False while loadGroupList clears and refills DGW1, so the CellEnter events raised
    ''' during the refill do not load member lists from a half-built grid.
    ''' </summary>
    Dim GroupLoaded As Boolean = False
    Dim GroupList As New List(Of String)
    ''' <summary>
    ''' Distinct Section values from TestDetails, offered as suggestions while a Section cell of
    ''' DGW1 is edited.
    ''' </summary>
    Dim AutoSection As New AutoCompleteStringCollection()
    Private Sub LoadAutocSection()
        ' Cleared first so that a second call does not add every section twice.
        AutoSection.Clear()
        Try
            cn.Open()
            Query = "SELECT Distinct Section FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    AutoSection.Add(CStr(read("Section")))
                Loop
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made: set first in Load, the window is
        ' made a second time, which can hang while another child is maximized.
        MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' Places the form and its search panel, fills the group grid and then loads the Section
    ''' suggestions.
    ''' </summary>
    Private Sub TestGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.MdiParent = mdiform
        Me.Left = 50
        Me.Top = 50
        ' The search panel sits at the form's top-left corner, so when BtnAdd shows it, it covers
        ' the group grid.
        Me.GrpTests.Left = 0
        Me.GrpTests.Top = 0
        loadGroupList()
        LoadAutocSection()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes each row's index into its first DGW1 cell, so three rows get 0, 1 and 2 in display
    ''' order.
    ''' </summary>
    Private Sub ChangeTestOrder()
        For i As Integer = 0 To DGW1.Rows.Count - 1
            DGW1.Rows(i).Cells(0).Value = i
        Next
    End Sub


    ''' <summary>
    ''' Member order matters because BtnSave writes the tokens in grid order, which makes this order
    ''' the stored order.
    ''' </summary>
    Private Sub BtnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUp.Click
        ' An empty member list has no current row to move.
        If DgwTestList.CurrentRow Is Nothing Then Exit Sub
        Dim CRow As Integer
        CRow = DgwTestList.CurrentRow.Index
        Dim TmpRow As DataGridViewRow
        ' Row 0 cannot move up. For CRow = 2, the row is removed and inserted at index 1.
        If CRow <> 0 And CRow < DgwTestList.Rows.Count Then
            TmpRow = DgwTestList.Rows(CRow)
            DgwTestList.Rows.RemoveAt(CRow)
            DgwTestList.Rows.Insert(CRow - 1, TmpRow)
            ' Moves the current cell with the row, so repeated clicks keep moving the same member.
            DgwTestList.CurrentCell = DgwTestList.Rows(CRow - 1).Cells(0)
        End If
    End Sub

    Private Sub BtnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDown.Click
        ' An empty member list has no current row to move.
        If DgwTestList.CurrentRow Is Nothing Then Exit Sub
        Dim CRow As Integer
        CRow = DgwTestList.CurrentRow.Index
        Dim TmpRow As DataGridViewRow
        ' The last row cannot move down. With four rows, index 3 stays in place and index 1 moves
        ' to 2.
        If CRow <> DgwTestList.Rows.Count - 1 And CRow < DgwTestList.Rows.Count Then
            TmpRow = DgwTestList.Rows(CRow)
            DgwTestList.Rows.RemoveAt(CRow)
            DgwTestList.Rows.Insert(CRow + 1, TmpRow)
            DgwTestList.CurrentCell = DgwTestList.Rows(CRow + 1).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Fills DgwTests with groups first and then tests whose name or code begins with the search
    ''' text. The text plus "%" makes a LIKE prefix match, so an empty box matches every row, and a
    ''' "%" or "_" typed by the user also acts as a wildcard.
    ''' </summary>
    Private Sub loadTestsAndGroups()
        DgwTests.Rows.Clear()
        ' Enter and Esc in the list hide it; each new search shows it again.
        DgwTests.Visible = True
        ' One @Search parameter serves both LIKE conditions.
        Query = "SELECT `ID`,`GroupName`,`Section` ,`GroupCode` FROM " & mdiform.ClientID & ".testGroup where `GroupName` like @Search or `GroupCode` like @Search;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Search", TxtTests.Text & "%")
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' Groups with a null GroupName are left out of the results.
                    If Not IsDBNull(read.Item("GroupName")) Then
                        ' The "GROUP" kind in the fifth cell is what makes BtnSave write this row
                        ' as a G token.
                        raw = {Trim(read.Item("ID")), Trim(read.Item("GroupNAME")), Trim(read.Item("Section")), Trim(read.Item("GroupCode")), "GROUP"}
                        DgwTests.Rows.Add(raw)
                    End If

                Loop
            Else
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The second query reuses cn after the first query has closed it, and its rows are added
        ' below the groups.
        Query = "SELECT `TestID`, `Name`,`Section`, TestCode  FROM " & mdiform.ClientID & ".testdetails  where `Name` like @Search or `TestCode` like @Search;"


        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Search", TxtTests.Text & "%")
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' Appending "" turns a null Section into an empty string before Trim runs.
                    raw = {Trim(read.Item("TestID")), Trim(read.Item("NAME")), Trim(read.Item("Section") & ""), Trim(read.Item("TestCode")), "TEST"}
                    DgwTests.Rows.Add(raw)
                Loop
            Else
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fires on every cell entered, including moves between columns of the same row. Each time,
    ''' DgwTestList is cleared and reloaded from the database, so member changes not saved with
    ''' BtnSave are lost.
    ''' </summary>
    Private Sub DGW1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        If GroupLoaded = True Then
            ' A row with an empty ID cell, such as a blank row, loads nothing.
            If Not DGW1.CurrentRow.Cells(0).Value = Nothing Then
                DgwTestList.Rows.Clear()
                LoadTestList(DGW1.CurrentRow.Cells(0).Value)
                SelectedGroup = DGW1.CurrentRow.Cells(0).Value
                LblGroup.Text = DGW1.CurrentRow.Cells(1).Value
            End If
        End If

        ' Recorded even while GroupLoaded is False, so CellEndEdit always has a value to compare
        ' against.
        TempGroupValue = Trim(DGW1.CurrentCell.Value)

    End Sub

    ''' <summary>
    ''' Delete removes only rows other than the last one, and only after a Yes answer. The grid is
    ''' then reloaded from the table.
    ''' </summary>
    Private Sub DGW1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyDown
        If e.KeyCode = Keys.Delete And DGW1.Rows.Count > 1 And DGW1.CurrentRow.Index < DGW1.Rows.Count - 1 Then
            Dim result As Integer
            If DGW1.CurrentRow.Index < DGW1.RowCount - 1 Then
                result = MessageBox.Show("Do you Really want to Remove the Group?", "Delete Group?", MessageBoxButtons.YesNo)
                If result = DialogResult.Yes Then
                    ' The first cell holds the group's ID, and RemoveGroup deletes by that ID.
                    RemoveGroup(DGW1.CurrentRow.Cells(0).Value)
                    loadGroupList()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when a row matches all three values exactly, so the same name under
    ''' another section or code counts as a new group. A database error shows a message and returns
    ''' False.
    ''' </summary>
    Public Function FindDuplicateGroups(ByVal GroupName As String, ByVal gSection As String, ByVal gCode As String) As Boolean
        Dim isSTR As Boolean = False

        Query = "SELECT `GroupName` FROM " & mdiform.ClientID & ".testgroup Where `GroupName`=@GroupName and `Section`=@Section and `GroupCode`=@GroupCode ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@GroupName", GroupName)
            cmd.Parameters.AddWithValue("@Section", gSection)
            cmd.Parameters.AddWithValue("@GroupCode", gCode)
            read = cmd.ExecuteReader

            ' Only whether a row exists matters here, so no rows are read.
            If read.HasRows Then
                isSTR = True
            Else
                isSTR = False
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return isSTR
    End Function
    ''' <summary>
    ''' Compares the trimmed key against each member row's ID, name and section joined with no
    ''' separator. For ID "12", name "A" and section "B", the key is "12AB". A key containing "PAGE
    ''' BREAK" is never reported, so such rows can be added any number of times.
    ''' </summary>
    Public Function FindDuplicateList(ByVal TestName As String) As Boolean
        Dim isSTR As Boolean = False
        If TestName.Contains("PAGE BREAK") = False Then
            If DgwTestList.Rows.Count <> 0 Then
                For i As Integer = 0 To DgwTestList.Rows.Count - 1
                    If Trim(TestName) = DgwTestList.Rows(i).Cells(0).Value + DgwTestList.Rows(i).Cells(1).Value + DgwTestList.Rows(i).Cells(2).Value Then
                        ' The loop does not stop at a match, and any single match makes the result
                        ' True.
                        isSTR = True
                    End If
                Next

            End If
        End If

        Return isSTR
    End Function
    ''' <summary>
    ''' Inserts a group with an empty Tests list and a Rate of 0.00, using trimmed values.
    ''' </summary>
    Private Sub CreateGroup(ByVal GroupName As String, ByVal GSection As String, ByVal GCode As String)
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`TestGroup`(`GroupName`,`Section`,`GroupCode`,`Tests`,`Rate`)VALUES(@GroupName,@Section,@GroupCode,'','0.00')"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@GroupName", Trim(GroupName))
            cmd.Parameters.AddWithValue("@Section", Trim(GSection))
            cmd.Parameters.AddWithValue("@GroupCode", Trim(GCode))
            Dim rec As Integer
            rec = cmd.ExecuteNonQuery
            ' A success shows nothing, and only an insert that affected zero rows is reported.
            If rec > 0 Then

            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Updates the row whose ID is in DGW1's current row, so that row must still be the group being
    ''' renamed. The values are stored as passed, without the trimming that CreateGroup applies.
    ''' </summary>
    Private Sub RenameGroup(ByVal GroupName As String, ByVal GSection As String, ByVal GCode As String)
        Query = "UPDATE  `" & mdiform.ClientID & "`.`TestGroup` Set `GroupName`=@GroupName,`Section`=@Section,`GroupCode`=@GroupCode where `ID`=@ID ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@GroupName", GroupName)
            cmd.Parameters.AddWithValue("@Section", GSection)
            cmd.Parameters.AddWithValue("@GroupCode", GCode)
            cmd.Parameters.AddWithValue("@ID", DGW1.CurrentRow.Cells(0).Value)
            Dim rec As Integer
            rec = cmd.ExecuteNonQuery
            If rec > 0 Then

            Else
                MsgBox("Record is not Edited")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The argument is the group's ID, which is matched against the ID column.
    ''' </summary>
    Private Sub RemoveGroup(ByVal GroupName As String)
        Query = "DELETE FROM `" & mdiform.ClientID & "`.`TestGroup` WHERE `ID`=@ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", GroupName)
            Dim rec As Integer
            rec = cmd.ExecuteNonQuery
            If rec > 0 Then

            Else
                MsgBox("Group  not Removed")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Adds a nested group as a single GROUP member row. Its own tests are not expanded here.
    ''' </summary>
    Private Sub LoadGroup(ByVal GroupID As String)
        Query1 = "SELECT `Id`,`GroupName`,`Section`, `GroupCode` FROM " & mdiform.ClientID & ".TestGroup where `ID`=@ID;"

        Try
            cn1.Open()
            Dim cmdPat As New MySqlCommand(Query1, cn1)
            cmdPat.Parameters.AddWithValue("@ID", GroupID)
            read1 = cmdPat.ExecuteReader
            If read1.HasRows Then
                Do While read1.Read
                    raw = {Trim(read1.Item("ID")), Trim(read1.Item("GroupName")), Trim(read1.Item("Section")), Trim(read1.Item("GroupCode")), "GROUP"}
                    DgwTestList.Rows.Add(raw)
                Loop
            End If
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds one test as a member row. A null Section becomes an empty string, and the "Test" kind
    ''' makes BtnSave write it as a T token.
    ''' </summary>
    Private Sub LoadTest(ByVal TestId As String)
        Query1 = "SELECT `TestID`,`Name`,`Section`,`TestCode` FROM " & mdiform.ClientID & ".TestDetails where `TestID`=@TestID;"

        Try
            cn1.Open()
            Dim cmdPat As New MySqlCommand(Query1, cn1)
            cmdPat.Parameters.AddWithValue("@TestID", TestId)
            read1 = cmdPat.ExecuteReader
            If read1.HasRows Then
                Do While read1.Read
                    If Not IsDBNull(read1.Item("Section")) Then
                        raw = {Trim(read1.Item("TestID")), Trim(read1.Item("Name")), Trim(read1.Item("Section")), Trim(read1.Item("TestCode")), "Test"}

                    Else
                        raw = {Trim(read1.Item("TestID")), Trim(read1.Item("Name")), "", Trim(read1.Item("TestCode")), "Test"}

                    End If
                    DgwTestList.Rows.Add(raw)
                Loop
            End If
            cn1.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Splits a token list such as "T5,G2,". Index 1 finds the comma at 3, takes "T5" and loads
    ''' test 5. Index then jumps to 3, and Next moves it to 4, which yields "G2" and loads group 2.
    ''' Index jumps to 6, and 7 exceeds the length of 6, so the loop ends. Every token, including
    ''' the last, must end with a comma, as BtnSave writes it. An empty string runs no pass.
    ''' </summary>
    Private Sub LoadTests(ByVal TestString As String)

        Dim TestItem As String
        Dim ArgIndex As Integer
        Dim Index As Integer
        Dim StrLen As Integer

        StrLen = Len(TestString)
        For Index = 1 To StrLen
            ArgIndex = InStr(Index, TestString, ",")
            TestItem = Mid(TestString, Index, ArgIndex - Index)
            If Mid(TestItem, 1, 1) = "T" Then
                ' Mid from position 2 drops the T or G and leaves the ID.
                Call LoadTest(Mid(TestItem, 2, Len(TestItem)))
            ElseIf Mid(TestItem, 1, 1) = "G" Then
                Call LoadGroup(Mid(TestItem, 2, Len(TestItem)))
            End If

            ' Moves Index onto the token's comma, and the For step then lands on the first
            ' character of the next token.
            Index = InStr(Index, TestString, ",")

        Next
    End Sub
    ''' <summary>
    ''' Loads a group's comments and members. LoadTests runs while read is still open on cn, which
    ''' is why the member loads use cn1.
    ''' </summary>
    Private Sub LoadTestList(ByVal GroupID As String)
        txtComments.Text = ""
        Query = "SELECT tests, Comments FROM " & mdiform.ClientID & ".testgroup Where `ID`=@ID ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", GroupID)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    txtComments.Text = CStr(read("Comments"))
                    LoadTests(Trim(read.Item("Tests")))
                Loop
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub loadGroupList()

        ' Set before the grid is cleared, so no CellEnter event raised during the refill loads a
        ' member list.
        GroupLoaded = False


        Query = "SELECT * FROM " & mdiform.ClientID & ".testgroup order by `GroupName`;"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            ' When the query returns no rows, DGW1 keeps its old rows and GroupLoaded stays False.
            If read.HasRows Then
                DGW1.Rows.Clear()
                Do While read.Read
                    ' Show is read through Val and CBool so the check box column gets a tick for any
                    ' non-zero number.
                    DGW1.Rows.Add(Trim(read.Item("ID")), Trim(read.Item("GroupName")), Trim(read.Item("Section")), Trim(read.Item("GroupCode")), Trim(read.Item("Rate")), CBool(Val(read.Item("Show"))))
                Loop
                GroupLoaded = True
            End If

            ' Header clicks do not re-sort the grid, so the rows keep the GroupName order of the
            ' query.
            For Each column In DGW1.Columns

                column.SortMode = DataGridViewColumnSortMode.NotSortable

            Next
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

        ' Selects the first group's name cell after a reload.
        If DGW1.Rows.Count > 0 Then
            DGW1.Rows(0).Cells(1).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Builds one token per member row in grid order, G for GROUP rows and T for every other row.
    ''' Test 7 followed by group 3 gives "T7,G3,". A list that contains the selected group directly,
    ''' or through a member group's stored list, is rejected. Otherwise the list and the comments
    ''' are saved.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Dim TestList As String
        For i As Integer = 0 To DgwTestList.Rows.Count - 1
            If DgwTestList.Rows(i).Cells(4).Value = "GROUP" Then
                TestList = TestList + "G" + DgwTestList.Rows(i).Cells(0).Value + ","
            Else
                TestList = TestList + "T" + DgwTestList.Rows(i).Cells(0).Value + ","
            End If
        Next
        If Not TestList = "" Then
            ' Direct self-inclusion: with SelectedGroup "3", any "G3," in the list is refused.
            If TestList.Contains("G" + Trim(SelectedGroup) + ",") Then
                MsgBox("Group Repeats. Please correct and continue...")
            Else
                ' Checks one level down, in each member group's stored Tests, for the selected
                ' group.
                If FindGroupInGroup("G" + Trim(SelectedGroup), TestList) Then
                    MsgBox("Group Repeats. Please correct and continue...")
                Else
                    SaveGroupTests(TestList)
                End If

            End If

        Else
            ' With no member rows, TestList is still Nothing, and SaveGroupTests stores it as an
            ' empty list.
            SaveGroupTests(TestList)
        End If
    End Sub

    ''' <summary>
    ''' All three prompts are always shown, but only the name is required. The duplicate check uses
    ''' trimmed values, and CreateGroup trims them again before inserting.
    ''' </summary>
    Private Sub BtnAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddGroup.Click
        Dim NewGroup, NewSection, NewCode As Object
        NewGroup = InputBox("Please Enter New Group Name", "Add New Group")
        NewSection = InputBox("Please Enter Section Name", "Add Section")
        NewCode = InputBox("Please Enter Group Code", "Add Group Code")
        If Not Trim(NewGroup) = "" Then
            If Not FindDuplicateGroups(Trim(NewGroup), Trim(NewSection), Trim(NewCode)) Then
                CreateGroup(NewGroup, NewSection, NewCode)
                loadGroupList()
            Else
                MsgBox("Group Name Already Exists, Please Correct")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole row back only when the edited cell's trimmed text differs from its value on
    ''' entry.
    ''' </summary>
    Private Sub DGW1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEndEdit
        If Not Trim(DGW1.CurrentCell.Value) = TempGroupValue Then
            SaveGroupDetails(DGW1.CurrentRow.Index, Trim(DGW1.CurrentRow.Cells(0).Value))
        End If
    End Sub
    ''' <summary>
    ''' Writes every editable column of row RowID to the group with ID GroupID, whichever cell was
    ''' edited.
    ''' </summary>
    Private Sub SaveGroupDetails(ByVal RowID As Integer, ByVal GroupID As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`testgroup` SET `GroupName`=@GroupName,`Section`=@Section,`GroupCode`=@GroupCode,`Rate`=@Rate,`Show`=@Show WHERE `ID` = @ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@GroupName", DGW1.Rows(RowID).Cells(1).Value)
            cmd.Parameters.AddWithValue("@Section", Trim(DGW1.Rows(RowID).Cells(2).Value))
            cmd.Parameters.AddWithValue("@GroupCode", Trim(DGW1.Rows(RowID).Cells(3).Value))
            cmd.Parameters.AddWithValue("@Rate", Str(Trim(DGW1.Rows(RowID).Cells(4).Value)))
            ' Convert.ToInt32 turns the check box's True or False into 1 or 0, which matches the
            ' Val and CBool read in loadGroupList.
            cmd.Parameters.AddWithValue("@Show", Str(Convert.ToInt32(DGW1.Rows(RowID).Cells(5).Value)))
            cmd.Parameters.AddWithValue("@ID", GroupID)
            Dim rec As Integer
            rec = cmd.ExecuteNonQuery
            If rec > 0 Then

            Else
                MsgBox("Group Cannot Change")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Stores the member token list and the comments for SelectedGroup together.
    ''' </summary>
    Private Sub SaveGroupTests(ByVal TestNames As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`testgroup` SET `Tests` =@Tests,`Comments` =@Comments WHERE `ID` = @ID;"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' If turns a Nothing list into an empty string, so removing every member clears the
            ' stored Tests.
            cmd.Parameters.AddWithValue("@Tests", If(TestNames, ""))
            cmd.Parameters.AddWithValue("@Comments", txtComments.Text)
            cmd.Parameters.AddWithValue("@ID", Trim(SelectedGroup))
            Dim rec As Integer
            rec = cmd.ExecuteNonQuery
            If rec > 0 Then
                MsgBox("Group Successfully Updated")
            Else
                MsgBox("Group Cannot Change")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub DgwTests_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Esc closes the result list and clears the search. Enter adds the current result to the
    ''' members unless it is already there, then clears and hides the list.
    ''' </summary>
    Private Sub DgwTests_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyDown
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Text = ""
            TxtTests.Focus()

        End If


        If e.KeyCode = Keys.Enter Then
            ' The duplicate key is ID, name and section joined, in the same form FindDuplicateList
            ' builds for member rows.
            If Not FindDuplicateList(DgwTests.CurrentRow.Cells(0).Value + DgwTests.CurrentRow.Cells(1).Value + DgwTests.CurrentRow.Cells(2).Value) Then
                raw = {Trim(DgwTests.CurrentRow.Cells(0).Value), Trim(DgwTests.CurrentRow.Cells(1).Value), Trim(DgwTests.CurrentRow.Cells(2).Value), Trim(DgwTests.CurrentRow.Cells(3).Value), Trim(DgwTests.CurrentRow.Cells(4).Value)}
                DgwTestList.Rows.Add(raw)
            Else
                MsgBox("Duplicate Test Found,Please Correct")
                TxtTests.Focus()
            End If
            TxtTests.Text = ""
            TxtTests.Focus()
            DgwTests.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the row only from the grid. The table changes only when BtnSave is clicked.
    ''' </summary>
    Private Sub DgwTestList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTestList.KeyDown
        If e.KeyCode = Keys.Delete And DgwTestList.Rows.Count > 0 Then
            Dim result As Integer
            If DgwTestList.CurrentRow.Index < DgwTestList.RowCount Then
                result = MessageBox.Show("Do you Really want to Remove the test from Group?", "Delete Test?", MessageBoxButtons.YesNo)
                If result = DialogResult.Yes Then

                    DgwTestList.Rows.Remove(DgwTestList.CurrentRow)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Walks the token list the same way LoadTests does. For each G token, it reads that group's
    ''' stored Tests and reports True if they contain GroupID followed by a comma. Saving group 3
    ''' with "T7,G5," reads group 5, and a "G3," there gives True. Only one level is searched. A
    ''' list equal to "Test" is not parsed.
    ''' </summary>
    Public Function FindGroupInGroup(ByVal GroupID As String, ByVal gTests As String) As Boolean
        Dim isSTR As Boolean = False
        Dim TestItem As String
        Dim ArgIndex As Integer
        Dim Index As Integer
        Dim StrLen As Integer
        If Not gTests = "Test" Then
            StrLen = Len(gTests)
            For Index = 1 To StrLen
                ArgIndex = InStr(Index, gTests, ",")
                TestItem = Mid(gTests, Index, ArgIndex - Index)
                If Mid(TestItem, 1, 1) = "G" Then
                    ' Mid from position 2 gives the nested group's ID.
                    If GetTestsFromGroup(Mid(TestItem, 2, Len(TestItem))).Contains(GroupID + ",") Then
                        isSTR = True
                    End If
                End If
                Index = InStr(Index, gTests, ",")
            Next
        End If
        Return isSTR
    End Function
    ''' <summary>
    ''' Returns the trimmed Tests of the group with this ID. It returns "Test" when no row is found
    ''' or the query fails, and that value contains no G token.
    ''' </summary>
    Public Function GetTestsFromGroup(ByVal GroupId As String) As String
        Dim RetStr As String = "Test"

        Query = "SELECT `Tests` FROM " & mdiform.ClientID & ".testgroup Where `ID`=@ID;"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", GroupId)
            read = cmd.ExecuteReader
            If read.HasRows Then
                read.Read()
                RetStr = Trim(read("Tests"))
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return RetStr
    End Function


    ''' <summary>
    ''' The prompts are filled with the current name, section and code. Keeping all three unchanged
    ''' finds the group itself in FindDuplicateGroups, so the duplicate message is shown and nothing
    ''' is saved.
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim NewGroup, NewSection, NewCode As Object
        NewGroup = InputBox("Please Enter New Name for :  " & DGW1.CurrentRow.Cells(1).Value, "Rename Group", DGW1.CurrentRow.Cells(1).Value)
        NewSection = InputBox("Please Enter Section Name for :  " & DGW1.CurrentRow.Cells(1).Value, "Change Section", DGW1.CurrentRow.Cells(2).Value)
        NewCode = InputBox("Please EnterGroup Code for :  " & DGW1.CurrentRow.Cells(1).Value, "Change Group Code", DGW1.CurrentRow.Cells(3).Value)
        If Not Trim(NewGroup) = "" Then
            If Not FindDuplicateGroups(Trim(NewGroup), Trim(NewSection), Trim(NewCode)) Then
                RenameGroup(NewGroup, NewSection, NewCode)
                loadGroupList()
            Else
                MsgBox("Group Name Already Exists, Please Correct")
            End If
        End If
    End Sub

    Private Sub TxtTests_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DgwTests_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub DgwTestList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTestList.CellContentClick

    End Sub

    ''' <summary>
    ''' The Down arrow runs the search and moves focus to the first result, or returns focus to the
    ''' box when nothing matches. Any other key release reruns the search while the box is not
    ''' empty, so each keystroke costs two queries.
    ''' </summary>
    Private Sub TxtTests_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyUp
        If e.KeyCode = Keys.Down Then
            loadTestsAndGroups()
            If DgwTests.Rows.Count > 0 Then
                DgwTests.Select()
                DgwTests.Rows(0).Selected = True
            Else
                TxtTests.Focus()
            End If
        Else
            If Not TxtTests.Text = "" Then
                loadTestsAndGroups()
            End If
        End If
    End Sub

    Private Sub TxtTests_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTests.TextChanged

    End Sub

    ''' <summary>
    ''' Opens the search panel and fills it for the current text, and an empty text lists every
    ''' group and test.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        GrpTests.Visible = True
        loadTestsAndGroups()
        TxtTests.Focus()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        GrpTests.Visible = False
    End Sub

    ''' <summary>
    ''' Adds the current result the same way Enter does, then hides the whole search panel.
    ''' </summary>
    Private Sub BtnAddTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddTest.Click
        If Not FindDuplicateList(DgwTests.CurrentRow.Cells(0).Value + DgwTests.CurrentRow.Cells(1).Value + DgwTests.CurrentRow.Cells(2).Value) Then
            raw = {Trim(DgwTests.CurrentRow.Cells(0).Value), Trim(DgwTests.CurrentRow.Cells(1).Value), Trim(DgwTests.CurrentRow.Cells(2).Value), Trim(DgwTests.CurrentRow.Cells(3).Value), Trim(DgwTests.CurrentRow.Cells(4).Value)}
            Me.DgwTestList.Rows.Add(raw)
        Else
            MsgBox("Duplicate Test Found,Please Correct")
            TxtTests.Focus()
        End If
        TxtTests.Text = ""
        GrpTests.Visible = False
    End Sub

    Private Sub DgwTests_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellContentClick

    End Sub

    ''' <summary>
    ''' Double-clicking a result adds it just as BtnAddTest does.
    ''' </summary>
    Private Sub DgwTests_CellDoubleClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellDoubleClick
        If Not FindDuplicateList(DgwTests.CurrentRow.Cells(0).Value + DgwTests.CurrentRow.Cells(1).Value + DgwTests.CurrentRow.Cells(2).Value) Then
            raw = {Trim(DgwTests.CurrentRow.Cells(0).Value), Trim(DgwTests.CurrentRow.Cells(1).Value), Trim(DgwTests.CurrentRow.Cells(2).Value), Trim(DgwTests.CurrentRow.Cells(3).Value), Trim(DgwTests.CurrentRow.Cells(4).Value)}
            Me.DgwTestList.Rows.Add(raw)
        Else
            MsgBox("Duplicate Test Found,Please Correct")
            TxtTests.Focus()
        End If
        TxtTests.Text = ""
        GrpTests.Visible = False
    End Sub
    Private Sub DgwTests_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DgwTests.EditingControlShowing

    End Sub
    ''' <summary>
    ''' The grid reuses the same TextBox editing control across columns, so suggestions must be
    ''' switched off for columns other than Section, or Section values would be offered in the name,
    ''' code and rate cells.
    ''' </summary>
    Private Sub DGW1_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGW1.EditingControlShowing
        Dim tb = TryCast(e.Control, TextBox)
        If tb IsNot Nothing Then
            If DGW1.CurrentCell.ColumnIndex = 2 Then
                tb.AutoCompleteMode = AutoCompleteMode.Suggest
                tb.AutoCompleteCustomSource = AutoSection
                tb.AutoCompleteSource = AutoCompleteSource.CustomSource

            Else
                tb.AutoCompleteMode = AutoCompleteMode.None
            End If
        End If
    End Sub

End Class
