' When the form loads, its browser control opens one fixed report address.
Imports System.Web

Public Class frmResults

    Private Sub frmResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim str As String = "http://reports.example/report.php?sid=YOUR_SESSION_ID"
        ' Navigate returns at once, so Load ends before the page has finished loading.
        WebBrowser1.Navigate(str)
    End Sub

End Class
