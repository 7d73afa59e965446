Imports MySql.Data.MySqlClient
Public Class FrmUsers
    ''' <summary>
    ''' One connection object shared by every method below; each opens it for a single command and
    ''' closes it again, with the server address and port read from the main window.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim Query As String
    Dim read As MySqlDataReader
    Dim da As MySqlDataAdapter
    ''' <summary>
    ''' Holds the Login rows from the last LoadLogin; the grid is bound to it, and BtnSave writes
    ''' its changes back through da, so DT and da must come from the same load.
    ''' </summary>
    Dim DT As New DataTable
    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made: set first in Load, the window is
        ' made a second time, which can hang while another child is maximized.
        MdiParent = mdiform
    End Sub

    Private Sub FrmUsers_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        Me.Left = 50
        Me.Top = 50
        ' The grid is filled as soon as the window opens.
        LoadLogin()
    End Sub
    ''' <summary>
    ''' Rebuilds DT and the adapter from scratch and rebinds the grid, so it is also called after an
    ''' add, an upload or a removal to show the rows as stored.
    ''' </summary>
    Private Sub LoadLogin()
        DT = New DataTable
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        ' The schema name is mdiform.ClientID, so each client reads its own Login table, e.g.
        ' ClientID "abc" gives SELECT * FROM `abc`.`Login`.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Login` ;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = Query
            cmd.Connection = cn
            da = New MySqlDataAdapter(cmd)
            da.Fill(DT)
            Dim CMB As MySqlCommandBuilder
            ' The builder attaches itself to da and supplies the INSERT, UPDATE and DELETE
            ' commands that da.Update in BtnSave needs, derived from this SELECT.
            CMB = New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            'resize Columns 
            DGW1.Columns(0).ReadOnly = True
            DGW1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(0).Width = 40
            DGW1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(1).Width = 80
            DGW1.Columns(2).Visible = False
            DGW1.Columns(3).Width = 80
            DGW1.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(4).Width = 200
            DGW1.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(5).Width = 200
            DGW1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(6).Visible = False
            DGW1.Columns(7).Width = 200
            DGW1.Columns(8).Width = 150
            DGW1.Columns(8).Visible = False
            cmd.Dispose()
            cmd = Nothing
            ' Close runs only on success; the Finally block disposes the connection either way.
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            ' Only MySqlException is caught here; any other exception leaves the method.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub BtnPassword_Click(sender As System.Object, e As System.EventArgs) Handles BtnPassword.Click
        Dim newpass As String
        ' InputBox returns an empty string on Cancel as well as on an empty answer, and both leave
        ' the password unchanged.
        newpass = InputBox("Please Type New Password for : " & DGW1.CurrentRow.Cells(1).Value, "Create Password")
        If Not newpass = "" Then
            ' The password is passed as a parameter, while the ID is written into the text; Str
            ' puts a space before a positive number, so ID 7 becomes ' 7' inside the quotes.
            Query = "UPDATE `" & mdiform.ClientID & "`.`Login` SET `Password` = @Password WHERE `ID` = '" & Str(DGW1.CurrentRow.Cells(0).Value) & "';"
            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@Password", newpass)
                Dim rowCount As Integer
                rowCount = cmd.ExecuteNonQuery()
                ' A count of zero means no row was changed for that ID.
                If rowCount > 0 Then
                    MsgBox("Password changed for " & DGW1.CurrentRow.Cells(1).Value)
                Else
                    MsgBox("Password not Updated")
                End If
                cn.Close()
            Catch myerror As MySql.Data.MySqlClient.MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        End If
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim U As String
        U = ""
        Dim M As String
        M = ""
        Dim F As String
        F = ""
        Dim P As String
        P = ""
        ' All four prompts are shown in turn whatever is typed; only name, mode and full name must
        ' be filled, so a user may be added with an empty password, and the mode letter is not
        ' checked.
        U = InputBox("Please Enter New User Name - without Spaces", "Add New UserID")
        M = InputBox("Please Enter UserMode - A or T or C or U ", "Add UserMode")
        F = InputBox("Please Enter Full Name to be appeared on Reports", "Add Full Name")
        P = InputBox("Please Type The Password for New User", "Create Password")
        If Not U = "" And Not M = "" And Not F = "" Then
            AddUser(U, M, F, P)
        End If
    End Sub
    ''' <summary>
    ''' Inserts one Login row with an empty Designation and reloads the grid only when a row was
    ''' inserted, so a failed insert leaves unsaved grid edits in view.
    ''' </summary>
    Private Sub AddUser(ByVal User As String, ByVal Mode As String, ByVal FullName As String, ByVal uPassword As String)
        Dim AddSuccess As Boolean
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Login` (`User`,`Password`,`Mode`,`UserName`,`Designation`)VALUES(@User,@Password,@Mode,@UserName,'')"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@User", User)
            cmd.Parameters.AddWithValue("@Password", uPassword)
            cmd.Parameters.AddWithValue("@Mode", Mode)
            cmd.Parameters.AddWithValue("@UserName", FullName)
            Dim rowCount As Integer
            rowCount = cmd.ExecuteNonQuery()
            If rowCount > 0 Then
                MsgBox("Test Added Successfully")
                AddSuccess = True
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The reload runs after the Finally block, once the connection from the insert has been
        ' disposed.
        If AddSuccess Then LoadLogin()
    End Sub
   
    ''' <summary>
    ''' Pushes pending grid edits into DT, then da.Update sends each added, changed or deleted row
    ''' through the builder's commands.
    ''' </summary>
    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        ' Nothing was loaded when the load could not reach the database.
        If da Is Nothing Then Exit Sub
        Try
            ' Without these two calls the value still being edited in the active cell would not
            ' have reached DT and Update would skip it.
            DGW1.EndEdit()
            Me.BindingContext(DT).EndCurrentEdit()
            da.Update(DT)
            MsgBox("Data saved Successfully")
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub LbLinfo_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub PctSign_Click(sender As System.Object, e As System.EventArgs) Handles PctSign.Click

    End Sub

    Private Sub BntUpload_Click(sender As System.Object, e As System.EventArgs) Handles BntUpload.Click
        ' The row is fixed by the selection at the time of the click, before the file is chosen.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Login` SET `Signature`= @Picture WHERE `ID` = '" & Str(DGW1.CurrentRow.Cells(0).Value) & "';"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)

            Dim dialog As New System.Windows.Forms.OpenFileDialog()
            dialog.Filter = "JPG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"

            ' Cancel leaves the method from inside Try, so Finally still disposes the connection
            ' but the grid is not reloaded.
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The file is decoded and saved again as JPEG into memory, so the column receives
                ' JPEG bytes; ToArray returns a copy, so the array stays valid after the Using
                ' blocks release the file and the stream.
                Using Imgx As Image = Image.FromFile(dialog.FileName)
                    Using memstream As New System.IO.MemoryStream()
                        Imgx.Save(memstream, System.Drawing.Imaging.ImageFormat.Jpeg)
                        cmd.Parameters.AddWithValue("@Picture", memstream.ToArray())
                    End Using
                End Using
            Else
                'user clicked cancel
                Exit Sub
            End If

            Dim rowCount As Integer
            rowCount = cmd.ExecuteNonQuery()
            If rowCount > 0 Then
                MsgBox("Digital Signature Uploaded Successfully")
            Else
                MsgBox("Failed to upload Digital Signature")
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The grid is reloaded even after an error, so CellEnter shows what is stored.
        LoadLogin()
    End Sub

    Private Sub BtnRemove_Click(sender As System.Object, e As System.EventArgs) Handles BtnRemove.Click
        ' A NULL signature makes CellEnter clear the picture box for this row.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Login` SET `Signature`=Null WHERE `ID` = '" & Str(DGW1.CurrentRow.Cells(0).Value) & "';"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            Dim rowCount As Integer
            rowCount = cmd.ExecuteNonQuery()
            If rowCount > 0 Then
                MsgBox("Digital Signature Removed")
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        LoadLogin()
    End Sub

    Private Sub DGW1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub DGW1_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        ' When the row has no DataRowView or its Signature is NULL, the picture box is cleared.
        Dim drv = TryCast(DGW1.CurrentRow.DataBoundItem, DataRowView)
        If drv IsNot Nothing AndAlso Not IsDBNull(drv.Item("Signature")) Then
            Dim img = CType(drv.Item("Signature"), Byte())
            Dim ms As New IO.MemoryStream(img)
            ' Image.FromStream needs its stream for the image's whole life; copying into a new
            ' Bitmap lets the temporary image and the stream be released.
            Using tmpImg As Image = Image.FromStream(ms)
                PctSign.Image = New Bitmap(tmpImg)
            End Using
            ' Stretching fits a signature of any size to the box, without keeping its aspect
            ' ratio.
            PctSign.SizeMode = PictureBoxSizeMode.StretchImage
            ms.Close()
        Else
            PctSign.Image = Nothing

        End If
    End Sub
    ''' <summary>
    ''' Some runtimes leave byte-array columns out when the grid generates its columns. The image
    ''' columns are put back, hidden as the code hides them, in their place (again after a reload,
    ''' which keeps them at the front), so the column indexes used above hold everywhere.
    ''' </summary>
    Private Sub DGW1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGW1.DataBindingComplete
        ' First pass removes any image column whose grid index differs from its table ordinal, so
        ' the second pass can put it back in place.
        For Each c As DataColumn In DT.Columns
            If c.DataType Is GetType(Byte()) AndAlso DGW1.Columns.Contains(c.ColumnName) AndAlso DGW1.Columns(c.ColumnName).Index <> c.Ordinal Then DGW1.Columns.Remove(c.ColumnName)
        Next
        For Each c As DataColumn In DT.Columns
            ' Each missing byte column is inserted at its ordinal, e.g. a byte column at ordinal 8
            ' goes to index 8 and every later column moves up by one, keeping grid indexes equal
            ' to table ordinals.
            If c.DataType Is GetType(Byte()) AndAlso Not DGW1.Columns.Contains(c.ColumnName) Then DGW1.Columns.Insert(c.Ordinal, New DataGridViewImageColumn With {.Name = c.ColumnName, .DataPropertyName = c.ColumnName, .Visible = False})
        Next
    End Sub
End Class
