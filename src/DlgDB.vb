''' <summary>
''' Asks for the database server and port when the server in Settings.ini can't be reached. OK
''' sets mdiform.IPAddress and mdiform.MySQLPort, which the caller writes to the ini.
''' </summary>
Public Class DlgDB

    Private Sub DlgDB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtPort.Text = mdiform.MySQLPort
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        mdiform.IPAddress = Trim(TxtIP.Text)
        mdiform.MySQLPort = Trim(TxtPort.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
