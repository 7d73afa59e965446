''' <summary>
''' Tells the days left when the licence nears the end of its validity. mdiform_Load fills lblLic
''' (the days) and lblNotice before it shows the dialog.
''' </summary>
Public Class dlgLicense

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
