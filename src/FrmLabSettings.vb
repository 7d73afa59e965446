Imports MySql.Data.MySqlClient
Imports System.ComponentModel

''' <summary>
''' Lists and edits the lab's Client records through a bound DataTable, and stores the report header
''' and footer images straight to the database row by row.
''' </summary>
Public Class FrmLabSettings
    Dim Query As String
    ''' <summary>
    ''' One connection is shared by the load, save and image handlers, and each handler opens it
    ''' before use.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim read As MySqlDataReader
    Dim da As MySqlDataAdapter
    Dim DT As New DataTable
    ''' <summary>
    ''' Set only by grid cell edits; the image buttons write to the database at once and never set
    ''' it.
    ''' </summary>
    Dim dataChanged As Boolean = False

    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made: set first in Load, the window is
        ' made a second time, which can hang while another child is maximized.
        MdiParent = mdiform
    End Sub

    Private Sub FrmLabSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Width is derived from the parent form, e.g. a parent Panel1.Left of 1000 gives a width
        ' of 985.
        MdiParent = mdiform

        Me.Left = 0
        Me.Top = 0
        Me.Width = mdiform.Panel1.Left - 15
        DT = New DataTable
        DT.Clear()
        da = Nothing
        ' Columns are cleared as well as rows so that Fill rebuilds the schema from the SELECT
        ' each time.
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        ' The column order here fixes the grid indexes used below: 0 ID, 1 Name, 2 Address, 3
        ' Phone, 4 Email, 5 Timing, 6 EmailPassword, 7 Header, 8 Footer.
        Query = "SELECT ID,Name, Address,Phone, Email,Timing, EmailPassword,Header, Footer FROM `" & mdiform.ClientID & "`.`Client`;"

        Try
            cn.Open()
            Dim cmdr As New MySqlCommand()
            cmdr.CommandType = CommandType.Text
            cmdr.CommandText = Query
            cmdr.Connection = cn
            da = New MySqlDataAdapter(cmdr)
            da.Fill(DT)
            ' The builder attaches to da and supplies the update commands that da.Update uses on
            ' save; it relies on ID being returned by the SELECT.
            Dim scb As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True


            DGW1.DataSource = DT
            'Then after you add any columns you want to DataGridView call the refresh inorder to display all columns on the grid
            DGW1.Refresh()
            ' ID is the key used in the WHERE clauses of the image updates, so it is kept
            ' read-only.
            DGW1.Columns.Item(0).ReadOnly = True
            DGW1.Columns.Item(0).Width = 40
            DGW1.Columns.Item(1).Width = 220
            DGW1.Columns.Item(2).Width = 200
            DGW1.Columns.Item(3).Width = 150
            DGW1.Columns.Item(4).Width = 230
            DGW1.Columns.Item(5).Width = 350
            DGW1.Columns.Item(6).DefaultCellStyle.ForeColor = Color.White
            ' Header and Footer hold image bytes; they are previewed in the picture boxes instead
            ' of the grid.
            DGW1.Columns.Item(7).Visible = False
            DGW1.Columns.Item(8).Visible = False
            cmdr.Dispose()
            cmdr = Nothing
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
               "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            'Close the connection to the database in here so you know where it is closed
            cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Writes all pending grid edits for the loaded rows back to the Client table.
    ''' </summary>
    Private Sub BtnSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' Nothing was loaded when the load could not reach the database.
        If da Is Nothing Then Exit Sub
        Try

            'DO NOT forget to End Current Edit on DATA DATA!!!
            DGW1.EndEdit()
            Me.BindingContext(DT).EndCurrentEdit()

            da.Update(DT)
            MsgBox("Data saved Successfully")
            ' Reset only after a successful update, so a failed save still prompts on close.
            dataChanged = False
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                          "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim ans As String

        ' Only grid edits count here; uploaded or removed images are already stored.
        If dataChanged = True Then
            ans = MsgBox("Do You Want To Close Without Saving ?", MsgBoxStyle.YesNo)
            If ans = vbYes Then
                Me.Close()
            Else
                Exit Sub
            End If
        Else
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Shows the header and footer images of the current row.
    ''' </summary>
    Private Sub DGW1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        ' Any error, such as no current row or bytes that are not a valid image, skips that line
        ' and leaves the previous preview in place.
        On Error Resume Next
        ' Reads the row bound to the grid row, so a grid sorted by a column header still shows
        ' that row's images.
        If IsDBNull(DGW1.CurrentRow.DataBoundItem("Header")) = False Then
            Dim Yourby() As Byte = DGW1.CurrentRow.DataBoundItem("Header")
            Dim strm As New IO.MemoryStream(Yourby)
            PicHeader.Image = Image.FromStream(strm)
            PicHeader.SizeMode = PictureBoxSizeMode.StretchImage
            strm.Close()
        Else
            PicHeader.Image = Nothing
        End If
        If IsDBNull(DGW1.CurrentRow.DataBoundItem("Footer")) = False Then
            Dim Yourby() As Byte = DGW1.CurrentRow.DataBoundItem("Footer")
            Dim strm As New IO.MemoryStream(Yourby)
            PicFooter.Image = Image.FromStream(strm)
            PicFooter.SizeMode = PictureBoxSizeMode.StretchImage
            strm.Close()
        Else
            PicFooter.Image = Nothing
        End If
    End Sub

    Private Sub DGW1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        dataChanged = True
    End Sub

    ''' <summary>
    ''' Stores a chosen JPEG as the Header of the current row, then reloads the grid.
    ''' </summary>
    Private Sub btnAddHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddHeader.Click
        ' Grid edits not yet saved are offered for saving first, as the reload below drops them.
        If dataChanged AndAlso MsgBox("Do You Want To Save The Changes ?", MsgBoxStyle.YesNo) = vbYes Then BtnSave_Click_1(sender, e)
        ' Unlike the SELECT, the image bytes and ID go in as parameters.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Client` SET `Header`= @Picture WHERE `ID` = @ID;"
        Try
            ' The connection is opened before the file dialog, so it stays open while the dialog
            ' is shown.
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' Takes the ID from column 0 of the current row; it must match the row being
            ' previewed.
            cmd.Parameters.AddWithValue("@ID", DGW1.CurrentRow.Cells(0).Value)
            Dim dlg As New OpenFileDialog
            dlg.Filter = "JPG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Using image As Image = Image.FromFile(dlg.FileName)
                    Using ms As New System.IO.MemoryStream()
                        ' The file is re-encoded as JPEG before storing, whatever the file's
                        ' actual content.
                        image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                        cmd.Parameters.AddWithValue("@Picture", ms.ToArray())
                    End Using
                End Using
            Else
                ' Cancelling leaves through Finally, so the connection is disposed and the grid
                ' reload below is skipped.
                Exit Sub
            End If
            Dim result As Integer = cmd.ExecuteNonQuery()
            ' Zero rows affected means no Client row matched the ID.
            If result > 0 Then
            Else
                MsgBox("Failed to upload Header")

            End If

            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                                    "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        '******Refresh Gridview**************
        DT = New DataTable
        DT.Clear()
        ' This reload repeats the Load query and column setup; any grid edits not yet saved are
        ' dropped by DT.Clear unless they were saved at the start.
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Query = "SELECT ID,Name, Address,Phone, Email,Timing, EmailPassword,Header, Footer FROM `" & mdiform.ClientID & "`.`Client`;"

        Try
            cn.Open()
            Dim cmdr As New MySqlCommand()
            cmdr.CommandType = CommandType.Text
            cmdr.CommandText = Query
            cmdr.Connection = cn
            ' A new adapter and builder replace the old ones, so Save then updates through the
            ' reloaded table.
            da = New MySqlDataAdapter(cmdr)
            da.Fill(DT)
            Dim scb As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True


            DGW1.DataSource = DT
            'Then after you add any columns you want to DataGridView call the refresh inorder to display all columns on the grid
            DGW1.Refresh()
            DGW1.Columns.Item(0).ReadOnly = True
            DGW1.Columns.Item(0).Width = 40
            DGW1.Columns.Item(1).Width = 220
            DGW1.Columns.Item(2).Width = 200
            DGW1.Columns.Item(3).Width = 150
            DGW1.Columns.Item(4).Width = 230
            DGW1.Columns.Item(5).Width = 350
            DGW1.Columns.Item(6).DefaultCellStyle.ForeColor = Color.White
            DGW1.Columns.Item(7).Visible = False
            DGW1.Columns.Item(8).Visible = False
            cmdr.Dispose()
            cmdr = Nothing
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                                    "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            'Close the connection to the database in here so you know where it is closed
            cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the Header of the current row to NULL, then reloads the grid.
    ''' </summary>
    Private Sub BtnRemoveHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemoveHeader.Click
        If dataChanged AndAlso MsgBox("Do You Want To Save The Changes ?", MsgBoxStyle.YesNo) = vbYes Then BtnSave_Click_1(sender, e)
        Query = "UPDATE `" & mdiform.ClientID & "`.`Client` SET `Header`=Null WHERE `ID` = @ID;"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", DGW1.CurrentRow.Cells(0).Value)
            Dim res As Integer
            ' No message is shown when no row matched; the reload just shows the unchanged row.
            res = cmd.ExecuteNonQuery
            If res > 0 Then
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                                    "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        '******Refresh Gridview**************
        DT = New DataTable
        DT.Clear()
        ' Same reload as after adding an image; unsaved grid edits are dropped here too.
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Query = "SELECT ID,Name, Address,Phone, Email,Timing, EmailPassword,Header, Footer FROM `" & mdiform.ClientID & "`.`Client`;"

        Try
            cn.Open()
            Dim cmdr As New MySqlCommand()
            cmdr.CommandType = CommandType.Text
            cmdr.CommandText = Query
            cmdr.Connection = cn
            da = New MySqlDataAdapter(cmdr)
            da.Fill(DT)
            Dim scb As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True


            DGW1.DataSource = DT
            'Then after you add any columns you want to DataGridView call the refresh inorder to display all columns on the grid
            DGW1.Refresh()
            DGW1.Columns.Item(0).ReadOnly = True
            DGW1.Columns.Item(0).Width = 40
            DGW1.Columns.Item(1).Width = 220
            DGW1.Columns.Item(2).Width = 200
            DGW1.Columns.Item(3).Width = 150
            DGW1.Columns.Item(4).Width = 230
            DGW1.Columns.Item(5).Width = 350
            DGW1.Columns.Item(6).DefaultCellStyle.ForeColor = Color.White
            DGW1.Columns.Item(7).Visible = False
            DGW1.Columns.Item(8).Visible = False
            cmdr.Dispose()
            cmdr = Nothing
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                                "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            'Close the connection to the database in here so you know where it is closed
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as btnAddHeader_Click, writing the Footer column instead.
    ''' </summary>
    Private Sub btnAddFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFooter.Click
        If dataChanged AndAlso MsgBox("Do You Want To Save The Changes ?", MsgBoxStyle.YesNo) = vbYes Then BtnSave_Click_1(sender, e)
        Query = "UPDATE `" & mdiform.ClientID & "`.`Client` SET `Footer`= @Picture WHERE `ID` = @ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", DGW1.CurrentRow.Cells(0).Value)
            Dim dlg As New OpenFileDialog
            dlg.Filter = "JPG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Using image As Image = Image.FromFile(dlg.FileName)
                    Using ms As New System.IO.MemoryStream()
                        image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                        cmd.Parameters.AddWithValue("@Picture", ms.ToArray())
                    End Using
                End Using
            Else
                ' Cancelling skips the reload, as for the header.
                Exit Sub
            End If
            Dim result As Integer = cmd.ExecuteNonQuery()
            If result > 0 Then

            Else
                MsgBox("Failed to upload Footer")

            End If

            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                                    "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

        Finally
            cn.Dispose()
        End Try
        '******Refresh Gridview**************
        DT = New DataTable
        DT.Clear()
        ' Reload after the footer upload; the column layout must match the header handlers and
        ' Load.
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Query = "SELECT ID,Name, Address,Phone, Email,Timing, EmailPassword,Header, Footer FROM `" & mdiform.ClientID & "`.`Client`;"

        Try
            cn.Open()
            Dim cmdr As New MySqlCommand()
            cmdr.CommandType = CommandType.Text
            cmdr.CommandText = Query
            cmdr.Connection = cn
            da = New MySqlDataAdapter(cmdr)
            da.Fill(DT)
            Dim scb As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True


            DGW1.DataSource = DT
            'Then after you add any columns you want to DataGridView call the refresh inorder to display all columns on the grid
            DGW1.Refresh()
            DGW1.Columns.Item(0).ReadOnly = True
            DGW1.Columns.Item(0).Width = 40
            DGW1.Columns.Item(1).Width = 220
            DGW1.Columns.Item(2).Width = 200
            DGW1.Columns.Item(3).Width = 150
            DGW1.Columns.Item(4).Width = 230
            DGW1.Columns.Item(5).Width = 350
            DGW1.Columns.Item(6).DefaultCellStyle.ForeColor = Color.White
            DGW1.Columns.Item(7).Visible = False
            DGW1.Columns.Item(8).Visible = False
            cmdr.Dispose()
            cmdr = Nothing
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                                    "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            'Close the connection to the database in here so you know where it is closed
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the Footer of the current row to NULL, then reloads the grid.
    ''' </summary>
    Private Sub BtnRemoveFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemoveFooter.Click
        If dataChanged AndAlso MsgBox("Do You Want To Save The Changes ?", MsgBoxStyle.YesNo) = vbYes Then BtnSave_Click_1(sender, e)
        Query = "UPDATE `" & mdiform.ClientID & "`.`Client` SET `Footer`=Null WHERE `ID` = @ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", DGW1.CurrentRow.Cells(0).Value)
            Dim res As Integer
            res = cmd.ExecuteNonQuery
            If res > 0 Then
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                                    "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        '******Refresh Gridview**************
        DT = New DataTable
        DT.Clear()
        ' Reload after removing the footer; unsaved grid edits are dropped here as well.
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Query = "SELECT ID,Name, Address,Phone, Email,Timing, EmailPassword,Header, Footer FROM `" & mdiform.ClientID & "`.`Client`;"

        Try
            cn.Open()
            Dim cmdr As New MySqlCommand()
            cmdr.CommandType = CommandType.Text
            cmdr.CommandText = Query
            cmdr.Connection = cn
            da = New MySqlDataAdapter(cmdr)
            da.Fill(DT)
            Dim scb As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True


            DGW1.DataSource = DT
            'Then after you add any columns you want to DataGridView call the refresh inorder to display all columns on the grid
            DGW1.Refresh()
            DGW1.Columns.Item(0).ReadOnly = True
            DGW1.Columns.Item(0).Width = 40
            DGW1.Columns.Item(1).Width = 220
            DGW1.Columns.Item(2).Width = 200
            DGW1.Columns.Item(3).Width = 150
            DGW1.Columns.Item(4).Width = 230
            DGW1.Columns.Item(5).Width = 350
            DGW1.Columns.Item(6).DefaultCellStyle.ForeColor = Color.White
            DGW1.Columns.Item(7).Visible = False
            DGW1.Columns.Item(8).Visible = False
            cmdr.Dispose()
            cmdr = Nothing
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                                                   "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            'Close the connection to the database in here so you know where it is closed
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Some runtimes leave byte-array columns out when the grid generates its columns. The image
    ''' columns are put back, hidden as the code hides them, in their place (again after a reload,
    ''' which keeps them at the front), so the column indexes used above hold everywhere.
    ''' </summary>
    Private Sub DGW1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGW1.DataBindingComplete
        For Each c As DataColumn In DT.Columns
            If c.DataType Is GetType(Byte()) AndAlso DGW1.Columns.Contains(c.ColumnName) AndAlso DGW1.Columns(c.ColumnName).Index <> c.Ordinal Then DGW1.Columns.Remove(c.ColumnName)
        Next
        For Each c As DataColumn In DT.Columns
            If c.DataType Is GetType(Byte()) AndAlso Not DGW1.Columns.Contains(c.ColumnName) Then DGW1.Columns.Insert(c.Ordinal, New DataGridViewImageColumn With {.Name = c.ColumnName, .DataPropertyName = c.ColumnName, .Visible = False})
        Next
    End Sub
End Class
