' Holds part of a lab result form built around the grid DGW1. It covers a history list that pops
' up over a grid cell, keyboard moves between grid rows, links to the history and SMS windows,
' opening a sample's online PDF, and printing the sample's patient details on an envelope. Fields
' hold the database connections, the report fonts and a map of blood count test names. Values move
' through mdiform's shared settings and through TxtSid, the sample id that the history, SMS,
' online and envelope actions all read.
Imports System.IO
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Net.Mail

Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two-dimensional array with indexes 0 to 35 and 0 to 1, so 36 rows of two strings.
    ''' </summary>
    Dim sQuery(35, 1) As String
    ''' <summary>
    ''' Connections are built from mdiform's address and port when the form is created but are not
    ''' opened here.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    ''' <summary>
    ''' Unlike the local connections, this one takes its server, user, password and database
    ''' entirely from mdiform settings.
    ''' </summary>
    Dim cnWeb As New MySqlConnection("server=" & mdiform.WebServer & ";Port=" & mdiform.MySQLPort & ";user id=" & mdiform.WebUid & ";password=" & mdiform.WebPwd & ";database=" & mdiform.WebDB)
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim DT As New DataTable
    Public EmailID As String = ""
    Public CusName As String = ""
    Public TechName As String = ""
    Public Designation As String = ""
    Dim ReptoDr As Boolean = False
    Dim cn2 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim cn3 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim cn4 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim cn5 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    ''' <summary>
    ''' Report fonts are sized from mdiform's base size, e.g. base 10 gives 22 bold for NFont and 8
    ''' for sFont. A base of 2 or less makes the sizes minus 2 zero or negative, and Font throws
    ''' while the form is being built.
    ''' </summary>
    Dim FontName As String = mdiform.rptFontname
    Dim FontSize As Integer = mdiform.rptFontsize
    Dim pFont As New Font(FontName, FontSize)
    Dim NFont As New Font(FontName, FontSize + 12, FontStyle.Bold)
    Dim AFont As New Font(FontName, FontSize + 4)
    Dim sFont As New Font(FontName, FontSize - 2)
    Dim pageNumFont As New Font(FontName, FontSize - 2)
    Dim CommentFont As New Font(FontName, FontSize - 2, FontStyle.Italic)
    Dim bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Dim uFont As New Font(FontName, FontSize, FontStyle.Underline)
    Dim buFont As New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Underline)
    Dim piFont As New Font(FontName, FontSize, FontStyle.Italic)
    Dim BigFont As New Font(FontName, FontSize + 4)
    Dim StartTest As Integer = 0
    Dim PageBreak As Boolean = False
    Dim PageSE As New List(Of Integer)
    Dim PrintPage As Integer = 0
    Dim PrintSingle As Boolean = False
    Dim HasCBC As Boolean = False
    Dim WithCBC As Boolean = False
    Dim CBCPrinted As Boolean = False
    Dim drawRect As New RectangleF
    Dim drawFormat As New StringFormat()
    Dim tResponse As Boolean = True
    ''' <summary>
    ''' Maps test names to short result codes. Two names, "PCV" and "PCV(HCT)", share the code
    ''' "HCT".
    ''' </summary>
    Public CBCTests As New Dictionary(Of String, String) From { _
        {"Neutrophils", "NEUT%"}, _
        {"Lymphocytes", "LYM%"}, _
        {"Eosinophils", "MXD%"}, _
        {"MCH", "MCH"}, _
        {"MCHC", "MCHC"}, _
        {"MCV", "MCV"}, _
        {"PCV", "HCT"}, _
        {"PCV(HCT)", "HCT"}, _
        {"Total R.B.C Count", "RBC"}, _
        {"Total W.B.C Count", "WBC"}, _
        {"Platelet Count", "PLT"}, _
        {"Haemoglobin", "HGB"} _
    }
    ''' <summary>
    ''' Mirrors the ShowHeader checkbox and starts as True until the box is changed.
    ''' </summary>
    Dim ShowHead As Boolean = True

    ''' <summary>
    ''' The list hides when it or the grid loses focus, so it only stays up while one of them has
    ''' focus.
    ''' </summary>
    Private Sub LstHistory_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstHistory.LostFocus
        LstHistory.Visible = False
    End Sub
    Private Sub Show_HistoryBox(ByVal iRowIndex As Integer, ByVal iColumnIndex As Integer)
        Dim iLeft As Integer = 0
        Dim iTop As Integer = 0
        Dim iWidth As Integer = 0
        Dim iHeight As Integer = 0
        iWidth = 0
        ' The height fits one item more than the list holds, plus 10. With 5 items of height 13
        ' this gives 6*13+10 = 88.
        iHeight = ((LstHistory.Items.Count + 1) * LstHistory.ItemHeight) + 10
        Dim cellRectangle As Rectangle = DGW1.GetCellDisplayRectangle(iColumnIndex, iRowIndex, False)
        ' A cell in the lower half of the grid opens the list above it, otherwise below. With grid
        ' height 400, cell Y 250 and height 88: 220 > 200, so top is 250+DGW1.Top-88+8.
        If (cellRectangle.Y - 30) > (DGW1.Height / 2) Then
            iTop = cellRectangle.Y + DGW1.Top - iHeight + 8
        Else
            iTop = cellRectangle.Y + DGW1.Top + 30
        End If
        If cellRectangle.X + LstHistory.Width + cellRectangle.Width > DGW1.Width Then
            iLeft = cellRectangle.X
        Else
            iLeft = cellRectangle.X
        End If
        ' The list is as wide as the cell it is shown for.
        iWidth = cellRectangle.Width
        With LstHistory
            .SetBounds(iLeft, iTop, iWidth, iHeight)
            .Visible = True
        End With
    End Sub
    Private Sub DGW1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyUp
        ' F4 goes through the calculate button's click, so it runs the same handler as a mouse
        ' click.
        If e.KeyCode = Keys.F4 Then
            BtnCalc.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            If DGW1.CurrentRow.Index = DGW1.Rows.Count Then
                BtnSave.Focus()
            Else
                CalculateResults()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The history window is shown before its labels are filled, with the customer id looked up
    ''' from the sample id.
    ''' </summary>
    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        With frmHistory
            .WindowState = FormWindowState.Normal
            .Show()
            .LblCid.Text = GetCustID(TxtSid.Text)
            .LblName.Text = lblName.Text
            .BringToFront()
        End With
    End Sub
    Private Sub btnSmsLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmsLink.Click
        ' SMSType is set on mdiform before SMSStatus opens, marking this send as a link. BtnSms
        ' uses "ALERT" instead.
        mdiform.SMSType = "LINK"
        SMSStatus.SMSBillNo = TxtSid.Text
        SMSStatus.Show()
    End Sub
    Private Sub BtnOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOnline.Click
        Dim oMD5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim hash() As Byte
        Dim carray() As Byte
        Dim FileName, SMSFileName As String
        ' Encoding.ASCII turns any non-ASCII character into '?' before hashing.
        carray = Encoding.ASCII.GetBytes(TxtSid.Text)
        hash = oMD5.ComputeHash(carray)
        Dim sb As New System.Text.StringBuilder()
        For i As Integer = 0 To hash.Length - 1
            ' Each byte becomes two lowercase hex digits, so the 16-byte MD5 gives 32 characters.
            sb.Append(hash(i).ToString("x2"))
        Next
        FileName = sb.ToString
        carray = Encoding.ASCII.GetBytes(mdiform.SMSPDFFOLDER)
        hash = oMD5.ComputeHash(carray)
        sb = New StringBuilder
        For i As Integer = 0 To hash.Length - 1
            sb.Append(hash(i).ToString("x2"))
        Next
        ' Only the first 10 hex characters are kept, both for the folder part and for the file
        ' name part of the URL.
        SMSFileName = Mid(sb.ToString, 1, 10)
        Dim URL As String = "http://reports.example/" & SMSFileName & "/" & Mid(FileName, 1, 10) & ".pdf"
        ' Opens the URL in Chrome by its executable name.
        Process.Start("chrome.exe", URL)
    End Sub
    Private Sub BtnSms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSms.Click
        ' Features "1" and "2" show the same upgrade notice and only "3" opens the SMS window. Any
        ' other value does nothing.
        If mdiform.Features = "1" Then
            MsgBox("   This Advanced Feature Not Availiable." & vbCrLf & "   Please Upgrade The Software To Get This Feature" & vbCrLf & vbCrLf & "   Contact : 5550 10 00 01, 5550 100 002", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
        ElseIf mdiform.Features = "2" Then
            MsgBox("   This Advanced Feature Not Availiable." & vbCrLf & "   Please Upgrade The Software To Get This Feature" & vbCrLf & vbCrLf & "   Contact : 5550 10 00 01, 5550 100 002", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
        ElseIf mdiform.Features = "3" Then
            mdiform.SMSType = "ALERT"
            SMSStatus.SMSBillNo = TxtSid.Text
            SMSStatus.Show()
        End If
    End Sub
    Private Sub chkPrinter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrinter.CheckedChanged
        ' Writes a setting on mdiform, so the change reaches every place that reads AskForPrinter.
        mdiform.AskForPrinter = chkPrinter.Checked
    End Sub
    Private Sub DGW1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEndEdit
        ' Printing is turned off whenever any cell edit ends.
        btnPrint.Enabled = False
        If DGW1.CurrentRow.Index < DGW1.Rows.Count - 1 Then
            ' An Enter keystroke is sent only when the next row is DarkSeaGreen or LightSkyBlue,
            ' or when the edited row is the last one. Otherwise the cursor stays where the grid
            ' puts it.
            If DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.DarkSeaGreen Or DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.LightSkyBlue Then
                SendKeys.Send("{enter}")
            End If
        Else
            SendKeys.Send("{enter}")
        End If
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The button text shows the state: ">" widens the third column to 700 and "<" shrinks it
        ' back to 150.
        If Button8.Text = ">" Then
            Button8.Text = "<"
            DGW1.Columns(2).Width = 700
        Else
            Button8.Text = ">"
            DGW1.Columns(2).Width = 150
        End If
    End Sub
    Private Sub PrnEnvelop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrnEnvelop.Click
        For i As Integer = 0 To PrintDocument2.PrinterSettings.PaperSizes.Count - 1
            ' Takes the first paper whose name contains either DL envelope spelling. If none
            ' matches, the printer's default paper is kept, but still turned to landscape.
            If PrintDocument2.PrinterSettings.PaperSizes(i).PaperName.Contains("Envelope DL") Or PrintDocument2.PrinterSettings.PaperSizes(i).PaperName.Contains("DL Envelope") Then
                PrintDocument2.DefaultPageSettings.PaperSize = PrintDocument2.PrinterSettings.PaperSizes(i)
                Exit For
            End If
        Next
        PrintDocument2.DefaultPageSettings.Landscape = True
        PrintDocument2.Print()
    End Sub
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' SetCustomerDetails runs with the current sample id before the draws that read
        ' CustomerName, cAge, cSex and DoctorName.
        SetCustomerDetails(TxtSid.Text)
        ' Four lines sit at x 550, 20 units apart. HasMorePages is never set, so one page prints.
        e.Graphics.DrawString(TxtSid.Text, bFont, Brushes.Black, 550, 100)
        e.Graphics.DrawString(CustomerName, bFont, Brushes.Black, 550, 120)
        e.Graphics.DrawString(cAge & " / " & cSex, pFont, Brushes.Black, 550, 140)
        e.Graphics.DrawString("Dr. " & DoctorName, pFont, Brushes.Black, 550, 160)
    End Sub
    Private Sub DGW1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGW1.LostFocus
        LstHistory.Visible = False
    End Sub
    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made (set first in Load, Mono makes the window twice).
        MdiParent = mdiform
        ' Rows tall enough for the grid's 12 pt font and padding: Mono draws no text in a cell too low for it.
        DGW1.RowTemplate.Height = 34
    End Sub
    ''' <summary>
    ''' ShowHead copies the checkbox each time it changes.
    ''' </summary>
    Private Sub ShowHeader_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowHeader.CheckedChanged
        ShowHead = ShowHeader.Checked
    End Sub
End Class
