Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class customer1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        ' Set before the window is made: set first in Load, the window is made a second time and the
        ' first one stays on screen over the form, and after Close it still takes paint and mouse messages.
        MdiParent = mdiform
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CusName As System.Windows.Forms.TextBox
    Friend WithEvents CusAge As System.Windows.Forms.TextBox
    Friend WithEvents CusEmail As System.Windows.Forms.TextBox
    Friend WithEvents CusMob As System.Windows.Forms.TextBox
    Friend WithEvents CusID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mobile_num As System.Windows.Forms.Label
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents customer_id As System.Windows.Forms.Label

    Friend WithEvents GrpHistory As System.Windows.Forms.GroupBox
    Friend WithEvents GrdHistory As System.Windows.Forms.DataGridView
    Friend WithEvents CusTitle As System.Windows.Forms.ComboBox
    Friend WithEvents Passwd As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CusMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents female As System.Windows.Forms.RadioButton
    Friend WithEvents male As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents TESTID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TEST As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSaveBill As System.Windows.Forms.Button
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DgwTests As System.Windows.Forms.DataGridView
    Friend WithEvents tID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TxtTests As System.Windows.Forms.TextBox
    Friend WithEvents TxtBill As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAdv As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents cBillNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GTotal As System.Windows.Forms.TextBox
    Friend WithEvents ChkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents cID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkBill As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrnLaser As System.Windows.Forms.CheckBox
    Friend WithEvents BtnQuote As System.Windows.Forms.Button
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents pnlEdit As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnSaveCus As System.Windows.Forms.Button
    Friend WithEvents chkTestRequest As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblBillNo As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cusAdd As System.Windows.Forms.TextBox
    Friend WithEvents cbodr As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnBooking As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCard As System.Windows.Forms.TextBox

    Dim raw() As String
    Dim Query As String
    Dim KeySender As TextBox
    Dim NextKey As TextBox
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim read As MySqlDataReader
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")

    Public NewSample As String
    Public CustomerID As String
    Public PackageID As String
    Public ReportID As String

    Private TestsToRequest As String
    Private TestChanged As Boolean = False
    Private DiscountChanged As Boolean = False
    Private PaymentChanged As Boolean = False
    Public newBill As Boolean = False
    Public ActBillNumber As String

    Public NewBillNo As String

    Private TOrder As Integer

    Private IsFemail As Boolean
    Private IsChild As Boolean
    Private CustomerName As String
    Private CustomerEdit As Boolean = False

    Private AutoEmail As New AutoCompleteStringCollection
    Private CameFromUP As Boolean = False

    Private OldUser As Boolean
    Private DiscountReason As String
    Private TBigTests As Integer

    Dim xPrinterName As String = ""
    Dim xFileName As String = ""
    Private tMargin As Object = 20
    Private BMargin As Object = 50
    Private FontName As String = mdiform.rptFontname
    Private FontSize As Integer = 10
    Private HFontName As String = "Bauhaus Hv BT"
    Private NFont As New Font(HFontName, FontSize + 6, FontStyle.Bold)
    Private pFont As New Font(FontName, FontSize)             '=====Paragraph Font of the report
    Private hFont As New Font(FontName, FontSize + 6, FontStyle.Bold)     '=====Heading font of the report
    Private sFont As New Font(FontName, FontSize - 2)              '=====Small Font of the report
    Private suFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
    Private bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Private uFont As New Font(FontName, FontSize, FontStyle.Underline)
    Private StartTest As Integer
    Private RepTest As Integer
    Private sbFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
End Class
