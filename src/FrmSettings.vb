''' <summary>
''' Application Settings: lists the Settings Item/Value rows that mdiform.LoadSettings reads and
''' writes the grid's edits back through a bound DataTable.
''' </summary>
Public Class FrmSettings
    Dim Query As String
    Dim cn As New MySql.Data.MySqlClient.MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim da As MySql.Data.MySqlClient.MySqlDataAdapter
    Dim DT As New DataTable
    Dim dataChanged As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made, as every other child window.
        MdiParent = mdiform
    End Sub

    Private Sub FrmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Settings` ORDER BY `Item`;"
        Try
            cn.Open()
            Dim cmdr As New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
            da = New MySql.Data.MySqlClient.MySqlDataAdapter(cmdr)
            da.Fill(DT)
            ' The builder gives da the INSERT, UPDATE and DELETE commands that Save uses.
            Dim scb As New MySql.Data.MySqlClient.MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            DGW1.Columns(0).ReadOnly = True
            DGW1.Columns(0).Width = 40
            DGW1.Columns("Item").Width = 250
            DGW1.Columns("Value").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
               "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        dataChanged = False
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' Nothing was loaded when the load could not reach the database.
        If da Is Nothing Then Exit Sub
        Try
            DGW1.EndEdit()
            da.Update(DT)
            MsgBox("Data saved Successfully")
            dataChanged = False
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message,
                          "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        If dataChanged Then
            If MsgBox("Do You Want To Close Without Saving ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub DGW1_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        dataChanged = True
    End Sub
End Class
