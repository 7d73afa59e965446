Imports System.IO
Imports System.Reflection

' Master data and PDF stamping: TestGroup ("Create / Edit Rates"), FrmDrList (Doctors, Location, DefaultValues),
' FrmTestEdit, frmPDFProcess ("Process PDF File"), FrmLabSettings ("LAB Details") and FrmUsers ("Manage Users").
' Rows these tests make are named "MD ..." and leave the seed rows as they were.
Public Class MasterDataTests
    ''' <summary>
    ''' Reflection lookups cover private, protected and public instance members, so the helpers can
    ''' reach protected methods such as OnKeyDown and non-public fields of the file dialog.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    ''' <summary>
    ''' Scratch folder under the temp path for generated JPEGs, the source PDF and the PNG pages
    ''' that PixelAt renders; Jpeg creates it on demand, and the stamping test creates it again
    ''' before saving its PDF.
    ''' </summary>
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "masterdata")

    ' Opens a form in the main window as its menu item does (WindowState Normal, Show); a caption picks FrmDrList's table.
    Private Shared Function Open(Of T As {Form, New})(Optional ByVal caption As String = Nothing) As T
        ' Messages and any leftover modal handler are reset first, so LastMessage, the error check
        ' in Close and a later Answers call see only what this form does.
        ClearMessages()
        OnModal = Nothing
        ' The main window is shown before the child is made, so the child opens into it the way
        ' the menu opens it.
        Dim form As T = Run(Function()
                                Dim m As mdiform = jalmeTo.My.MyProject.Forms.mdiform
                                If Not m.Visible Then m.Show()
                                Dim f As New T()
                                f.WindowState = FormWindowState.Normal
                                f.Show()
                                ' The caption is set only after Show, so the form's Load handling
                                ' has already run when its Text changes.
                                If caption IsNot Nothing Then f.Text = caption
                                Return f
                            End Function)
        Pump()
        Return form
    End Function

    ' Closes the form; no event handler may have failed while it was open.
    Private Shared Sub Close(ByVal f As Form)
        ' The modal handler is cleared before closing, so answers left in an earlier Answers queue
        ' are not spent on a prompt raised while the form closes.
        OnModal = Nothing
        Run(Sub() f.Close())
        ' Open cleared the message list, so this check covers every message raised from opening to
        ' closing.
        Assert.DoesNotContain(Messages.ToList(), Function(m) m.StartsWith("error:"))
    End Sub

    ' Answers the coming modal forms in turn: an InputBox gets the text and OK, a file dialog gets the path and Open.
    Private Shared Sub Answers(ByVal ParamArray texts() As String)
        ' The queue holds the answers in call order, and each modal form takes one; for example,
        ' Answers("a", "b", "c") answers three prompts in turn.
        Dim queue As New Queue(Of String)(texts)
        OnModal = Sub(form)
                      ' Once the answers run out, any further modal form is cancelled, so an
                      ' unexpected prompt ends instead of waiting for input.
                      If queue.Count = 0 Then
                          form.DialogResult = DialogResult.Cancel
                          Return
                      End If
                      Dim text As String = queue.Dequeue()
                      ' Any modal form that has a TextBox is treated as an input box and takes the
                      ' answer as its text.
                      Dim box As TextBox = form.Controls.OfType(Of TextBox)().FirstOrDefault()
                      If box IsNot Nothing Then
                          box.Text = text
                          form.DialogResult = DialogResult.OK
                      Else
                          ' Any other modal form is taken to be a file dialog, reached through its
                          ' private "owner" field. The path goes into the dialog's private
                          ' file-name combo box, and its open/save button is clicked. Such a form
                          ' must have all three fields, because GetField returns Nothing for a
                          ' missing one and the chained GetValue call then throws.
                          Dim dialog As Object = form.GetType().GetField("owner", Flags).GetValue(form)
                          Dim field = Function(name As String) GetType(FileDialog).GetField(name, Flags).GetValue(dialog)
                          CType(field("fileNameComboBox"), ComboBox).Text = text
                          CType(field("openSaveButton"), Button).PerformClick()
                      End If
                  End Sub
    End Sub

    ' A key pressed on a control, raised as Windows Forms raises it.
    Private Shared Sub Key(ByVal c As Control, ByVal k As Keys, Optional ByVal up As Boolean = False)
        ' OnKeyDown and OnKeyUp are protected, so they are invoked by reflection. This raises the
        ' control's KeyDown or KeyUp handlers directly, without real keyboard input and without
        ' the key preprocessing a real keystroke goes through.
        GetType(Control).GetMethod(If(up, "OnKeyUp", "OnKeyDown"), Flags).Invoke(c, New Object() {New KeyEventArgs(k)})
    End Sub

    ' Types a value into a grid cell as the user does: enter the cell, edit, leave the editor.
    Private Shared Sub Edit(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        ' BeginEdit(True) selects the whole cell text, so the new value replaces the old one
        ' instead of being appended to it.
        grid.CurrentCell = grid.Rows(row).Cells(col)
        grid.BeginEdit(True)
        ' A checkbox cell has no text editor. Its value is set through IDataGridViewEditingCell
        ' and the cell is flagged dirty, otherwise EndEdit would see no change to commit.
        If TypeOf grid.CurrentCell Is DataGridViewCheckBoxCell Then
            CType(grid.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = value
            grid.NotifyCurrentCellDirty(True)
        Else
            ' EditingControl exists only after BeginEdit has started editing; values such as "450"
            ' are passed as text.
            grid.EditingControl.Text = CStr(value)
        End If
        ' EndEdit commits the value now; the thyroid test reads the new values from the database
        ' after these calls without clicking Save.
        grid.EndEdit()
    End Sub

    ' Selects a row and presses the Delete key in the grid.
    Private Shared Sub DeleteKey(ByVal grid As DataGridView, ByVal row As Integer)
        ' The current cell and the row selection are both set to the same row, so handling that
        ' reads either one sees the row to delete.
        grid.CurrentCell = grid.Rows(row).Cells(1)
        grid.Rows(row).Selected = True
        Key(grid, Keys.Delete)
    End Sub

    ' Clicks into a row's second cell.
    Private Shared Sub Enter(ByVal grid As DataGridView, ByVal row As Integer)
        ' Clearing CurrentCell first makes the next assignment a real change even when that cell
        ' is already current; assigning the current cell again raises no change.
        grid.CurrentCell = Nothing
        grid.CurrentCell = grid.Rows(row).Cells(1)
    End Sub

    ''' <summary>
    ''' Returns the index of the first row whose cell text in the column equals the text, or -1.
    ''' Convert.ToString turns Nothing and DBNull into "". Callers index Rows with the result, so a
    ''' missing row fails the test with an exception.
    ''' </summary>
    Private Shared Function RowOf(ByVal grid As DataGridView, ByVal col As Integer, ByVal text As String) As Integer
        Dim r = grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(x) Convert.ToString(x.Cells(col).Value) = text)
        Return If(r Is Nothing, -1, r.Index)
    End Function

    ''' <summary>
    ''' The new-row placeholder at the foot of an editable grid is skipped, so equality checks
    ''' compare only data rows.
    ''' </summary>
    Private Shared Function Column(ByVal grid As DataGridView, ByVal col As Integer) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(col).Value)).ToList()
    End Function

    ''' <summary>
    ''' Writes a solid-colour image of the given size into Work and returns its path. For example,
    ''' Jpeg("ph.jpg", Color.Red, 320, 64) yields the 320x64 image that the header test later reads
    ''' back through BackgroundImage.Size.
    ''' </summary>
    Private Shared Function Jpeg(ByVal name As String, ByVal c As Color, ByVal w As Integer, ByVal h As Integer) As String
        Directory.CreateDirectory(Work)
        Dim file As String = Path.Combine(Work, name)
        Using b As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(c)
            End Using
            b.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    Private Shared Function GroupId(ByVal name As String) As String
        Return CStr(Scalar("SELECT ID FROM scanning.testgroup WHERE GroupName=@p0;", name))
    End Function

    ' TestGroup with the group current in its grid, as a click on the group selects it.
    Private Shared Function OpenGroup(ByVal name As String) As TestGroup
        Dim f = Open(Of TestGroup)()
        ' RowOf finds the group by name in column 1, so a name missing from the grid throws here.
        Run(Sub() f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, name)).Cells(1))
        Return f
    End Function

    ' Searches the lookup panel as the user does (text, Down arrow into the list) and presses Enter or Esc there.
    Private Shared Sub Pick(ByVal f As TestGroup, ByVal search As String, Optional ByVal k As Keys = Keys.Enter)
        ' BtnAdd shows the lookup panel only when it is hidden, so the first Pick opens it and
        ' later picks reuse it. Down is raised as a key-up on the search box to move into the
        ' list, while Enter or Esc is raised as a key-down on the list.
        Run(Sub()
                If Not f.GrpTests.Visible Then f.BtnAdd.PerformClick()
                f.TxtTests.Text = search
                Key(f.TxtTests, Keys.Down, True)
                Key(f.DgwTests, k)
            End Sub)
    End Sub

    <Fact>
    Public Sub TestGroup_CreatesAGroupThatPatientEntryOffers()
        Dim f = Open(Of TestGroup)()
        ' BtnAddGroup raises three input boxes, answered in order with name, section and code; the
        ' query below finds the row by name and code and checks the section.
        Answers("MD Lipid Profile", "BIOCHEMISTRY", "MDLIPID")
        Run(Sub() f.BtnAddGroup.PerformClick())
        Assert.Equal("BIOCHEMISTRY", Scalar("SELECT Section FROM scanning.testgroup WHERE GroupName='MD Lipid Profile' AND GroupCode='MDLIPID';"))
        Assert.True(Run(Function() RowOf(f.DGW1, 1, "MD Lipid Profile")) >= 0)
        ' Up and Down on its empty member list do nothing.
        Run(Sub()
                f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, "MD Lipid Profile")).Cells(1)
                ' A new group has no members, so the Up and Down clicks cover the empty-list case.
                ' Close then checks that neither click logged an error.
                Assert.Equal(0, f.DgwTestList.Rows.Count)
                f.BtnUp.PerformClick()
                f.BtnDown.PerformClick()
            End Sub)
        Close(f)
        ' Patient entry's search lists it as a group.
        Dim offered = Run(Function()
                              Dim c As New customer1()
                              ' SearchTestsNGroups is not public, so it is called by reflection
                              ' with the group code. Each result row is reduced to the text of
                              ' cell 1 and cell 3, joined with "/".
                              GetType(customer1).GetMethod("SearchTestsNGroups", Flags).Invoke(c, New Object() {"MDLIPID"})
                              Dim rows = c.DgwTests.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value) & "/" & CStr(r.Cells(3).Value)).ToList()
                              ' The patient-entry form is only constructed, never shown, and is
                              ' disposed once its rows have been read.
                              c.Dispose()
                              Return rows
                          End Function)
        ' Exactly one row must come back, the group itself, with "Group" in its kind cell.
        Assert.Equal({"MD Lipid Profile/Group"}, offered)
    End Sub

    <Fact>
    Public Sub TestGroup_EnterAddsMembersThatSaveInTheFormatGetTestsFromGroupParses()
        Exec("INSERT INTO scanning.testgroup (GroupName, Section, GroupCode) VALUES ('MD Renal Panel','BIOCHEMISTRY','MDRFT');")
        Dim id As String = GroupId("MD Renal Panel")
        Dim f = OpenGroup("MD Renal Panel")
        ' Enter adds the highlighted test and hides the list, as the next assertion checks.
        Pick(f, "CREA")
        Assert.False(Run(Function() f.DgwTests.Visible))
        ' CBC is saved below as G1, so the pick list offers groups as well as tests.
        Pick(f, "CBC")
        Pick(f, "HGB")
        ' Esc in the list hides it and clears the search, adding nothing.
        Pick(f, "FBS", Keys.Escape)
        Assert.Equal("", Run(Function() f.TxtTests.Text))
        Run(Sub()
                ' The members were added as Serum Creatinine, CBC, Haemoglobin. Up on row 2 moves
                ' Haemoglobin above CBC, giving Creatinine, Haemoglobin, CBC, which is saved as
                ' "T6,T1,G1,". Each member is a kind letter, T or G, then an ID and a comma.
                f.DgwTestList.CurrentCell = f.DgwTestList.Rows(2).Cells(0)
                f.BtnUp.PerformClick()
                f.txtComments.Text = "MD fasting sample"
                f.BtnSave.PerformClick()
            End Sub)
        Assert.Equal("Group Successfully Updated", LastMessage())
        Assert.Equal("T6,T1,G1,", Scalar("SELECT Tests FROM scanning.testgroup WHERE ID=@p0;", id))
        Assert.Equal("MD fasting sample", Scalar("SELECT Comments FROM scanning.testgroup WHERE ID=@p0;", id))
        Close(f)
        ' A new TestGroup instance returns the stored member string unchanged for the group ID.
        Assert.Equal("T6,T1,G1,", Run(Function()
                                          Using g As New TestGroup()
                                              Return g.GetTestsFromGroup(id)
                                          End Using
                                      End Function))
        ' Opened again, the group lists its members in the saved order.
        f = OpenGroup("MD Renal Panel")
        ' Reopened, the group lists its members by display name in the saved order.
        Assert.Equal({"Serum Creatinine", "Haemoglobin", "CBC"}, Run(Function() Column(f.DgwTestList, 1)))
        Close(f)
    End Sub

    <Fact>
    Public Sub TestGroup_GridEditsSaveSectionCodeRateAndShow()
        Exec("INSERT INTO scanning.testgroup (GroupName, Section, GroupCode, Rate, `Show`) VALUES ('MD Thyroid','BIOCHEMISTRY','MDTFT',300,1);")
        Dim f = Open(Of TestGroup)()
        Run(Sub()
                Dim r As Integer = RowOf(f.DGW1, 1, "MD Thyroid")
                ' Column 5 is a checkbox cell; the seed value 1 in `Show` formats as True.
                Assert.Equal(True, f.DGW1.Rows(r).Cells(5).FormattedValue)
                ' Columns 2 to 5 are section, code, rate and show. No Save click follows, so the
                ' values read below prove that each committed edit is written at once.
                Edit(f.DGW1, r, 2, "ENDOCRINOLOGY")
                Edit(f.DGW1, r, 3, "MDT3T4")
                Edit(f.DGW1, r, 4, "450")
                Edit(f.DGW1, r, 5, False)
            End Sub)
        Dim row = Table("SELECT Section, GroupCode, Rate, `Show` FROM scanning.testgroup WHERE GroupName='MD Thyroid';").Rows(0)
        ' The rate comes back as "450.00" and the unticked box as "0". The invariant culture keeps
        ' the decimal separator the same on any machine.
        Assert.Equal({"ENDOCRINOLOGY", "MDT3T4", "450.00", "0"}, row.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)).ToArray())
        Close(f)
    End Sub

    <Fact>
    Public Sub TestGroup_RenamesAndDeletesAGroup()
        Exec("INSERT INTO scanning.testgroup (GroupName, Section, GroupCode) VALUES ('0 MD Old Name','BIOCHEMISTRY','MDOLD');")
        Dim id As String = GroupId("0 MD Old Name")
        Dim f = OpenGroup("0 MD Old Name")
        ' Rename raises three input boxes, answered with the new name, section and code; the row
        ' keeps its ID.
        Answers("0 MD New Name", "SEROLOGY", "MDNEW")
        Run(Sub() f.btnRename.PerformClick())
        Assert.Equal("0 MD New Name|SEROLOGY|MDNEW", Scalar("SELECT CONCAT_WS('|', GroupName, Section, GroupCode) FROM scanning.testgroup WHERE ID=@p0;", id))
        ' Answer is set to Yes before the Delete key is pressed; the group must then be gone from
        ' both the table and the grid.
        Answer = DialogResult.Yes
        Run(Sub()
                f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, "0 MD New Name")).Cells(1)
                Key(f.DGW1, Keys.Delete)
            End Sub)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM scanning.testgroup WHERE ID=@p0;", id))
        Assert.Equal(-1, Run(Function() RowOf(f.DGW1, 1, "0 MD New Name")))
        Close(f)
    End Sub

    <Fact>
    Public Sub TestGroup_RefusesADuplicateMemberAndAGroupThatHoldsItself()
        ' Outer holds T5, and Inner holds Outer itself as its only member.
        Exec("INSERT INTO scanning.testgroup (GroupName, Section, GroupCode, Tests) VALUES ('MD Outer','BIOCHEMISTRY','MDOUT','T5,');")
        Dim outer As String = GroupId("MD Outer")
        ' The member text is built from the real ID: if Outer's ID were 12, Inner's Tests would be
        ' "G12,".
        Exec("INSERT INTO scanning.testgroup (GroupName, Section, GroupCode, Tests) VALUES ('MD Inner','BIOCHEMISTRY','MDIN',@p0);", "G" & outer & ",")
        Dim f = OpenGroup("MD Outer")
        ' FBS is the T5 that Outer already holds, so the pick is refused and the list keeps its
        ' single member.
        Pick(f, "FBS")
        Assert.Equal("Duplicate Test Found,Please Correct", LastMessage())
        Assert.Equal(1, Run(Function() f.DgwTestList.Rows.Count))
        ' Inner contains Outer, so adding Inner would nest Outer inside itself. Save is refused,
        ' and the stored Tests stay "T5,".
        Pick(f, "MDIN")
        Run(Sub() f.BtnSave.PerformClick())
        Assert.Equal("Group Repeats. Please correct and continue...", LastMessage())
        Assert.Equal("T5,", Scalar("SELECT Tests FROM scanning.testgroup WHERE ID=@p0;", outer))
        Close(f)
    End Sub

    <Fact>
    Public Sub TestGroup_TakesAMemberGroupWhoseIdBeginsWithItsOwn()
        ' The IDs are set so that "G7000," begins with "G700". A text search for the parent's own
        ' marker would match the child, but the child must be accepted and saved as "G7000,".
        Exec("INSERT INTO scanning.testgroup (ID, GroupName, Section, GroupCode) VALUES (700,'MD Parent','BIOCHEMISTRY','MDPAR'),(7000,'MD Child','BIOCHEMISTRY','MDCHI');")
        Dim f = OpenGroup("MD Parent")
        Pick(f, "MDCHI")
        Run(Sub() f.BtnSave.PerformClick())
        Assert.Equal("Group Successfully Updated", LastMessage())
        Assert.Equal("G7000,", Scalar("SELECT Tests FROM scanning.testgroup WHERE ID=700;"))
        Close(f)
    End Sub

    <Fact>
    Public Sub DrList_Doctors_FiltersAddsEditsSavesAndDeletes()
        Dim f = Open(Of FrmDrList)("Doctors")
        ' Column 5 of the Doctors grid is hidden.
        Assert.False(Run(Function() f.DGW1.Columns(5).Visible))
        Run(Sub()
                f.TxtSearch.Text = "Meera"
                f.BtnSearch.PerformClick()
            End Sub)
        ' Only the one seed doctor whose name matches the search remains in the grid.
        Assert.Equal({"Meera Nair"}, Run(Function() Column(f.DGW1, 1)))
        Run(Sub() f.TxtSearch.Text = "")
        ' Add takes the new name from one input box and reports success.
        Answers("MD Dr. Ravi Menon")
        Run(Sub() f.BtnAdd.PerformClick())
        Assert.Equal("Doctors Added Successfully", LastMessage())
        Run(Sub()
                ' Column 3 holds the phone number; the edit reaches the table only after Save.
                Edit(f.DGW1, RowOf(f.DGW1, 1, "MD Dr. Ravi Menon"), 3, "0484 200 300")
                f.BtnSave.PerformClick()
            End Sub)
        Assert.Equal("Data saved Successfully", LastMessage())
        Assert.Equal("0484 200 300", Scalar("SELECT Phone FROM scanning.Doctors WHERE Name='MD Dr. Ravi Menon';"))
        ' Delete asks for confirmation through an input box. This test answers "yes" and the
        ' location test answers "YES", so either case confirms.
        Answers("yes")
        Run(Sub()
                f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, "MD Dr. Ravi Menon")).Cells(1)
                f.BtnDelete.PerformClick()
            End Sub)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM scanning.Doctors WHERE Name='MD Dr. Ravi Menon';"))
        ' Deleting the new row leaves both seed doctors in place.
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM scanning.Doctors WHERE Name IN ('Anil Kumar','Meera Nair');"))
        Close(f)
    End Sub

    <Fact>
    Public Sub DrList_Location_AddsFiltersAndDeletes()
        ' The menu item turns the open Doctors list, its Phone cell current, into the Location list.
        Dim f = Open(Of FrmDrList)("Doctors")
        Run(Sub()
                ' Column 3 is made current before the switch. The Location grid has only two
                ' columns, so the switch must cope with a current cell beyond its range.
                f.DGW1.CurrentCell = f.DGW1.Rows(1).Cells(3)
                f.Text = "Location"
            End Sub)
        Assert.Equal(2, Run(Function() f.DGW1.Columns.Count))
        Answers("MD Kakkanad")
        Run(Sub() f.BtnAdd.PerformClick())
        Assert.Equal("Location Added Successfully", LastMessage())
        Run(Sub()
                f.TxtSearch.Text = "MD Kak"
                ' Enter in the search box filters the grid just as the search button does.
                Key(f.TxtSearch, Keys.Enter)
            End Sub)
        Assert.Equal({"MD Kakkanad"}, Run(Function() Column(f.DGW1, 1)))
        Answers("YES")
        Run(Sub()
                ' After the filter, row 0 is the only row, the one just added.
                f.DGW1.CurrentCell = f.DGW1.Rows(0).Cells(1)
                f.BtnDelete.PerformClick()
            End Sub)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM scanning.Location WHERE Location='MD Kakkanad';"))
        Close(f)
    End Sub

    <Fact>
    Public Sub DrList_DefaultValues_AddsAndSavesNewRowsWithEmptyCellsFilled()
        Dim f = Open(Of FrmDrList)("DefaultValues")
        Answers("MD Widal")
        Run(Sub() f.BtnAdd.PerformClick())
        Assert.Equal("DefaultValues Added Successfully", LastMessage())
        ' A row with only a test and a value: its empty cells go in as "" and 0 (SetField) and the ID is the next one.
        Run(Sub()
                ' The new row fills only the first three columns: no ID, then test and value. Its
                ' other cells stay empty until Save fills them.
                CType(f.DGW1.DataSource, DataTable).Rows.Add(Nothing, "MD Widal", "Negative")
                f.BtnSave.PerformClick()
            End Sub)
        Assert.Equal("Data saved Successfully", LastMessage())
        ' Of the two rows for this test, the one from Add has an empty value; this row holds
        ' "Negative" with empty section and default.
        Assert.Equal("Negative||", Scalar("SELECT CONCAT_WS('|', Value, Section, `Default`) FROM scanning.DefaultValues WHERE Test='MD Widal' AND Value<>'';"))
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM scanning.DefaultValues WHERE Test='MD Widal';"))
        ' A row deleted with the grid's Delete key goes on Save.
        Run(Sub()
                ' RowOf returns the first matching row, the one from Add, so one of the two rows
                ' is left after Save.
                DeleteKey(f.DGW1, RowOf(f.DGW1, 1, "MD Widal"))
                f.BtnSave.PerformClick()
            End Sub)
        Assert.Equal("Data saved Successfully", LastMessage())
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM scanning.DefaultValues WHERE Test='MD Widal';"))
        Close(f)
    End Sub

    Private Shared Sub TestRows()
        ' Earlier "MD " rows are removed first, so each TestEdit test starts from exactly these
        ' two rows.
        Exec("DELETE FROM scanning.TestDetails WHERE Name LIKE 'MD %';")
        Exec("INSERT INTO scanning.TestDetails (Name, Section, Rate, Units, TestCode, NormalRanges) VALUES " &
             "('MD Ferritin','MD IMMUNOLOGY',500,'ng/mL','MDFER','20 - 250'),('MD Iron','MD IMMUNOLOGY',250,'ug/dL','MDFE','60 - 170');")
    End Sub

    <Fact>
    Public Sub TestEdit_LoadsAndFiltersByNameAndSection()
        TestRows()
        Dim f = Open(Of FrmTestEdit)()
        Assert.Contains("Haemoglobin", Run(Function() Column(f.DGW1, 1)))
        Run(Sub()
                ' Column 8 holds the normal ranges, and making it current opens the long-text
                ' editor; the search below must still work with it open.
                f.DGW1.CurrentCell = f.DGW1.Rows(2).Cells(8)
                ' The lower-case "md f" still finds the upper-case name, so the filter ignores
                ' case; it matches only the row whose name begins "MD F".
                f.TxtSearch.Text = "md f"
                f.BtnSearch.PerformClick()
            End Sub)
        Assert.Equal({"MD Ferritin"}, Run(Function() Column(f.DGW1, 1)))
        ' Choosing the section shows both seeded rows, whatever the earlier search text was.
        Run(Sub() f.CboSection.SelectedItem = "MD IMMUNOLOGY")
        Assert.Equal({"MD Ferritin", "MD Iron"}, Run(Function() Column(f.DGW1, 1)))
        Close(f)
    End Sub

    <Fact>
    Public Sub TestEdit_EditsSavesAddsAndDeletes()
        TestRows()
        Dim f = Open(Of FrmTestEdit)()
        Run(Sub()
                ' Column 4 is the rate; it reaches the table only after Save.
                Edit(f.DGW1, RowOf(f.DGW1, 1, "MD Iron"), 4, "275")
                f.BtnSave.PerformClick()
            End Sub)
        Assert.Equal("Data saved Successfully", LastMessage())
        Assert.Equal(275D, CDec(Scalar("SELECT Rate FROM scanning.TestDetails WHERE Name='MD Iron';")))
        Answers("MD Vitamin D")
        Run(Sub() f.BtnAdd.PerformClick())
        Assert.Equal("Test Added Successfully", LastMessage())
        Assert.True(Run(Function() RowOf(f.DGW1, 1, "MD Vitamin D")) >= 0)
        Answers("YES")
        Run(Sub()
                f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, "MD Vitamin D")).Cells(1)
                f.BtnDelete.PerformClick()
            End Sub)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM scanning.TestDetails WHERE Name='MD Vitamin D';"))
        Run(Sub()
                ' A row removed with the Delete key leaves the table only when Save is clicked.
                DeleteKey(f.DGW1, RowOf(f.DGW1, 1, "MD Iron"))
                f.BtnSave.PerformClick()
            End Sub)
        Assert.Equal("Data saved Successfully", LastMessage())
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM scanning.TestDetails WHERE Name='MD Iron';"))
        Close(f)
    End Sub

    <Fact>
    Public Sub TestEdit_LongTextEditorSavesTheCell()
        TestRows()
        Dim f = Open(Of FrmTestEdit)()
        Dim text As String = "Men: 30 - 400" & vbLf & "Women: 15 - 150"
        Run(Sub()
                ' Moving to column 8 shows TxtRef loaded with the cell's current ranges.
                f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, "MD Ferritin")).Cells(8)
                Assert.True(f.TxtRef.Visible)
                Assert.Equal("20 - 250", f.TxtRef.Text)
                f.TxtRef.Text = text
                ' The editor's own save button writes the text, line feed included, straight to
                ' the table and hides the editor; BtnSave is not clicked.
                f.save.PerformClick()
                Assert.False(f.TxtRef.Visible)
            End Sub)
        Assert.Equal(text, Scalar("SELECT NormalRanges FROM scanning.TestDetails WHERE Name='MD Ferritin';"))
        Close(f)
    End Sub

    <Fact>
    Public Sub PDFProcess_SetsTheHeaderAndFooterImagesAndSavesTheirPositions()
        Dim f = Open(Of frmPDFProcess)()
        Answers(Jpeg("ph.jpg", Color.Red, 320, 64), Jpeg("pf.jpg", Color.Blue, 320, 48))
        Run(Sub()
                ' The settings button comes first. The header and footer buttons each open a file
                ' dialog, which takes the two paths in order.
                f.btnSettings.PerformClick()
                f.btnChangeHeader.PerformClick()
                f.bthChangeFooter.PerformClick()
            End Sub)
        Assert.Equal({New Size(320, 64), New Size(320, 48)}, Run(Function() {f.PicHeader.BackgroundImage.Size, f.PicFooter.BackgroundImage.Size}))
        Run(Sub()
                ' The txtH and txtF boxes hold the saved positions; on reopening, they come back
                ' in the txtHeader and txtFooter boxes checked below.
                f.txtHTop.Text = "30" : f.txtHLeft.Text = "40" : f.txtHWidth.Text = "200" : f.TxtHHeight.Text = "50"
                f.txtFTop.Text = "700" : f.txtFLeft.Text = "40" : f.txtFWidth.Text = "300" : f.txtFHeight.Text = "60"
                f.BtnSave.PerformClick()
            End Sub)
        Close(f)
        f = Open(Of frmPDFProcess)()
        Try
            Assert.Equal({"30", "40", "200", "50", "700", "40", "300", "60"}, Run(Function() {f.txtHeaderTop.Text, f.txtHeaderLeft.Text, f.txtHeaderWidth.Text, f.txtHeaderHeight.Text, f.txtFooterTop.Text, f.txtFooterLeft.Text, f.txtFooterWidth.Text, f.txtFooterHeight.Text}))
            ' The header image is reloaded at its own size, 320x64, not resized to the saved
            ' 200x50 box.
            Assert.Equal(New Size(320, 64), Run(Function() f.PicHeader.BackgroundImage.Size))
        Finally
            Run(Sub()
                    ' Fixed positions are saved back and the image files in UserAppDataPath are
                    ' deleted, so later tests start without them.
                    f.txtHTop.Text = "0" : f.txtHLeft.Text = "0" : f.txtHWidth.Text = "595" : f.TxtHHeight.Text = "100"
                    f.txtFTop.Text = "742" : f.txtFLeft.Text = "0" : f.txtFWidth.Text = "595" : f.txtFHeight.Text = "100"
                    f.BtnSave.PerformClick()
                End Sub)
            Close(f)
            File.Delete(Path.Combine(Application.UserAppDataPath, "header.jpg"))
            File.Delete(Path.Combine(Application.UserAppDataPath, "footer.jpg"))
        End Try
    End Sub

    ' The colour at (x, y) points of a page of a PDF, as poppler draws it at 72 dpi.
    Private Shared Function PixelAt(ByVal pdf As String, ByVal page As Integer, ByVal x As Integer, ByVal y As Integer) As Color
        ' At 72 dpi one pixel is one PDF point, so x and y are points from the page's top-left
        ' corner. With -singlefile each call writes prefix.png, overwriting the previous page.
        Dim prefix As String = Path.Combine(Work, "page")
        ' pdftoppm has to be found on the PATH. The call waits for it to exit so the PNG is
        ' complete before it is read.
        Using p As Process = Process.Start(New ProcessStartInfo("pdftoppm", String.Format("-r 72 -png -f {0} -l {0} -singlefile ""{1}"" ""{2}""", page, pdf, prefix)) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Using b As New Bitmap(prefix & ".png")
            Return b.GetPixel(x, y)
        End Using
    End Function

    <Fact>
    Public Sub PDFProcess_StampsEveryPageWithTheImagesWhereTheyArePlaced()
        Dim desktop As String = FileIO.SpecialDirectories.Desktop
        ' The stamped file is written to the Desktop, so the folder is created in case the test
        ' account has none.
        Directory.CreateDirectory(desktop)
        Dim source As String = Path.Combine(Work, "MDReport.pdf")
        Using doc As New PdfSharp.Pdf.PdfDocument()
            For i As Integer = 1 To 2
                Using g = PdfSharp.Drawing.XGraphics.FromPdfPage(doc.AddPage())
                    ' Each page gets a green rectangle from (100, 400) to (300, 450), used later
                    ' to show the page content survives stamping.
                    g.DrawRectangle(PdfSharp.Drawing.XBrushes.Green, 100, 400, 200, 50)
                End Using
            Next
            Directory.CreateDirectory(Work)
            doc.Save(source)
        End Using
        ' The image files are deleted and the images are stored on client row 1, so the stamp must
        ' use those stored images.
        File.Delete(Path.Combine(Application.UserAppDataPath, "header.jpg"))
        File.Delete(Path.Combine(Application.UserAppDataPath, "footer.jpg"))
        Exec("UPDATE scanning.Client SET Header=@p0, Footer=@p1 WHERE ID=1;", File.ReadAllBytes(Jpeg("h.jpg", Color.Red, 400, 100)), File.ReadAllBytes(Jpeg("f.jpg", Color.Blue, 400, 100)))
        Try
            Dim f = Open(Of frmPDFProcess)()
            Answers(source)
            Run(Sub()
                    ' The header covers x 50 to 250 and y 20 to 80; the footer covers x 300 to 500
                    ' and y 760 to 800.
                    f.txtHeaderTop.Text = "20" : f.txtHeaderLeft.Text = "50" : f.txtHeaderWidth.Text = "200" : f.txtHeaderHeight.Text = "60"
                    f.txtFooterTop.Text = "760" : f.txtFooterLeft.Text = "300" : f.txtFooterWidth.Text = "200" : f.txtFooterHeight.Text = "40"
                    f.btnSelectPDF.PerformClick()
                End Sub)
            Assert.NotNull(Run(Function() f.picPreview.Image))
            Run(Sub() f.btpConvert.PerformClick())
            Assert.Equal("PDF File saved to Desktop!", LastMessage())
            Close(f)
            ' The stamped copy takes the source name with a leading underscore.
            Dim stamped As String = Path.Combine(desktop, "_MDReport.pdf")
            For page As Integer = 1 To 2
                ' (150, 50) lies inside the header and (400, 780) inside the footer. JPEG colours
                ' are not exact, hence the thresholds.
                Dim header = PixelAt(stamped, page, 150, 50)
                Dim footer = PixelAt(stamped, page, 400, 780)
                Assert.True(header.R > 200 And header.G < 80 And header.B < 80, "header " & header.ToString())
                Assert.True(footer.B > 200 And footer.R < 80 And footer.G < 80, "footer " & footer.ToString())
                ' (400, 50) is right of the header's edge at 250, so it must stay white, showing
                ' the image is not stretched across the page. (200, 425) is inside the green
                ' rectangle.
                Assert.Equal(Color.White.ToArgb(), PixelAt(stamped, page, 400, 50).ToArgb())
                Assert.True(PixelAt(stamped, page, 200, 425).G > 100, "page content kept")
            Next
        Finally
            ' The stored images are cleared even when an assertion fails, so other tests do not
            ' stamp with them.
            Exec("UPDATE scanning.Client SET Header=NULL, Footer=NULL WHERE ID=1;")
        End Try
    End Sub

    <Fact>
    Public Sub LabSettings_EditsTheLabDetailsAndStoresHeaderAndFooterImages()
        ' The original timing is kept for the Finally block; the second lab row gives the grid two
        ' rows to sort.
        Dim timing As String = CStr(Scalar("SELECT Timing FROM scanning.Client WHERE ID=1;"))
        Exec("INSERT INTO scanning.Client (ID, NAME) VALUES (2, 'MD Second Lab');")
        Dim f = Open(Of FrmLabSettings)()
        Try
            Run(Sub()
                    ' Column 5 is the timing text; row 0 is client 1 before any sort.
                    Edit(f.DGW1, 0, 5, "MD Timing: 6 AM to 9 PM")
                    f.BtnSave.PerformClick()
                End Sub)
            Assert.Equal("Data saved Successfully", LastMessage())
            Assert.Equal("MD Timing: 6 AM to 9 PM", Scalar("SELECT Timing FROM scanning.Client WHERE ID=1;"))
            ' An edit not yet saved is saved, when the user says so, before an image is stored.
            Run(Sub() Edit(f.DGW1, 0, 5, "MD Timing: 7 AM to 9 PM"))
            Answers(Jpeg("lh.jpg", Color.Red, 300, 60))
            Run(Sub() f.btnAddHeader.PerformClick())
            Assert.Equal("MD Timing: 7 AM to 9 PM", Scalar("SELECT Timing FROM scanning.Client WHERE ID=1;"))
            Answers(Jpeg("lf.jpg", Color.Blue, 300, 40))
            Run(Sub() f.btnAddFooter.PerformClick())
            For Each col As String In {"Header", "Footer"}
                ' Each stored column is decoded back into an image; a width of 300 shows the
                ' file's own bytes were stored.
                Using img As Image = Image.FromStream(New MemoryStream(CType(Scalar("SELECT " & col & " FROM scanning.Client WHERE ID=1;"), Byte())))
                    Assert.Equal(300, img.Width)
                End Using
            Next
            ' Sorted by a column header, the grid still previews the selected lab's images.
            Run(Sub()
                    ' The descending ID sort puts client 2 first, so row index 1 is client 1. The
                    ' preview must follow the row's data, not its index.
                    f.DGW1.Sort(f.DGW1.Columns(0), System.ComponentModel.ListSortDirection.Descending)
                    Enter(f.DGW1, 1)
                End Sub)
            Assert.Equal(New Size(300, 40), Run(Function() f.PicFooter.Image.Size))
            ' Client 1 is current after Enter, so its header is the one cleared.
            Run(Sub() f.BtnRemoveHeader.PerformClick())
            Assert.IsType(Of DBNull)(Scalar("SELECT Header FROM scanning.Client WHERE ID=1;"))
            Close(f)
        Finally
            ' The timing is restored, the images cleared and the extra lab deleted, even if an
            ' assertion fails.
            Exec("UPDATE scanning.Client SET Timing=@p0, Header=NULL, Footer=NULL WHERE ID=1;", timing)
            Exec("DELETE FROM scanning.Client WHERE ID=2;")
        End Try
    End Sub

    <Fact>
    Public Sub Save_AfterALoadThatCouldNotReachTheDatabaseDoesNothing()
        Dim m As mdiform = Run(Function() jalmeTo.My.MyProject.Forms.mdiform)
        Run(Sub() If Not m.Visible Then m.Show())
        ' The port is set to "1", and each form's load must then report that it cannot connect;
        ' the old port is restored in Finally.
        Dim port As String = Run(Function() m.MySQLPort)
        Run(Sub() m.MySQLPort = "1")
        Try
            For Each f As Form In New Form() {Open(Of FrmLabSettings)(), Open(Of FrmDrList)("Doctors"), Open(Of FrmTestEdit)(), Open(Of FrmSettings)(), Open(Of FrmUsers)()}
                Assert.StartsWith("Cannot connect to database", LastMessage())
                ' BtnSave is found by name at any depth. Close then checks that saving after the
                ' failed load logged no error.
                Run(Sub() CType(f.Controls.Find("BtnSave", True)(0), Button).PerformClick())
                Close(f)
            Next
        Finally
            Run(Sub() m.MySQLPort = port)
        End Try
    End Sub

    <Fact>
    Public Sub Users_AddsAUserChangesThePasswordAndStoresTheSignature()
        Dim f = Open(Of FrmUsers)()
        ' The add button raises four input boxes. By the check below, they take user, mode, user
        ' name and password in that order.
        Answers("mdtech", "T", "MD Tech Two", "pw1")
        Run(Sub() f.Button1.PerformClick())
        Assert.Equal("pw1|T|MD Tech Two", Scalar("SELECT CONCAT_WS('|', PASSWORD, MODE, USERNAME) FROM scanning.login WHERE USER='mdtech';"))
        ' The password change and the signature upload act on the current row, so the new user is
        ' made current first.
        Run(Sub() f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, "mdtech")).Cells(1))
        Answers("pw2")
        Run(Sub() f.BtnPassword.PerformClick())
        Assert.Equal("Password changed for mdtech", LastMessage())
        Assert.Equal("pw2", Scalar("SELECT PASSWORD FROM scanning.login WHERE USER='mdtech';"))
        Answers(Jpeg("sign.jpg", Color.Navy, 200, 80))
        Run(Sub() f.BntUpload.PerformClick())
        Assert.Equal("Digital Signature Uploaded Successfully", LastMessage())
        ' Enter makes the row change again, so the preview reloads the uploaded signature at
        ' 200x80.
        Run(Sub() Enter(f.DGW1, RowOf(f.DGW1, 1, "mdtech")))
        Assert.Equal(New Size(200, 80), Run(Function() f.PctSign.Image.Size))
        Run(Sub()
                ' Column 5 is the designation; it reaches the table only after Save.
                Edit(f.DGW1, RowOf(f.DGW1, 1, "mdtech"), 5, "Senior Technician")
                f.BtnSave.PerformClick()
            End Sub)
        Assert.Equal("Senior Technician", Scalar("SELECT Designation FROM scanning.login WHERE USER='mdtech';"))
        Run(Sub()
                f.DGW1.CurrentCell = f.DGW1.Rows(RowOf(f.DGW1, 1, "mdtech")).Cells(1)
                ' Remove clears the current user's signature, leaving NULL in the table.
                f.BtnRemove.PerformClick()
            End Sub)
        Assert.IsType(Of DBNull)(Scalar("SELECT Signature FROM scanning.login WHERE USER='mdtech';"))
        Close(f)
    End Sub
End Class
