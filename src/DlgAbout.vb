''' <summary>
''' Shows the program's name and version as the main window's status bar gives them.
''' </summary>
Public Class DlgAbout

    Private Sub DlgAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblVersion.Text = mdiform.ToolStripPending.Text
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

End Class
