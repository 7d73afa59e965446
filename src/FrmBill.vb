' Declares a Windows Forms child window with its designer controls, two database connections,
' editing-state flags and the fonts and margins used for printing. The constructor builds the
' controls and then attaches the form to the main window. The connection strings and the report
' font name are read from the main window's settings when the form is created, so those settings
' must be in place first. The Boolean flags start False and hold state shared by the form's other
' members.
Imports System.Security.Permissions
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Spire.Barcode
Imports Spire.Pdf
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made: made a child only in Load, Mono makes
        ' the window twice, and the first one, repainted after the form is closed, stops the program.
        MdiParent = mdiform
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form's Dispose run even if disposing the component list
        ' throws.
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

    Friend WithEvents lblOBalance As System.Windows.Forms.Label
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnTR As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cbodr As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents DgPAY As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn

    Dim Query As String
    ''' <summary>
    ''' Field initializers run before the constructor body, so mdiform's address and port are read
    ''' once, when the form is created, and later changes to them do not reach this form.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    ''' <summary>
    ''' A second connection with the same settings lets a second MySqlDataReader be open while the
    ''' first is still being read, because one MySQL connection allows only one open reader at a
    ''' time.
    ''' </summary>
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Dim read As MySqlDataReader

    Dim raw() As String
    Dim Query1 As String
    Dim read1 As MySqlDataReader
    Dim TestChanged As Boolean = False
    Dim DiscountChanged As Boolean = False
    Dim PaymentChanged As Boolean = False
    Public newBill As Boolean = False
    Public ActBillNumber As String
    Public NewBillNo As String
    Dim TOrder As Integer
    Dim IsFemail, IsChild As Boolean
    Dim TestsToRequest As String
    Dim CancelledBill As Boolean
    Dim CameFromUP As Boolean = False

    Dim TBigTests As Integer
    Dim xPrinterName As String = ""
    Dim xFileName As String = ""

    Dim tMargin = 20 'Top Margin
    Dim BMargin = 50  'Bottom Margin
    Dim FontName As String = mdiform.rptFontname
    Dim HFontName As String = "Bauhaus Hv BT"
    Dim FontSize As Integer = 10
    ''' <summary>
    ''' With FontSize at 10, NFont and hFont are 16-point bold, sbFont and suFont are 8-point bold,
    ''' and sFont is 8-point regular, so changing FontSize rescales them all together.
    ''' </summary>
    Dim NFont As New Font(HFontName, FontSize + 6, FontStyle.Bold)
    Dim sbFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
    Dim pFont As New Font(FontName, FontSize)
    Dim hFont As New Font(FontName, FontSize + 6, FontStyle.Bold)
    Dim sFont As New Font(FontName, FontSize - 2)
    Dim suFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
    Dim bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Dim uFont As New Font(FontName, FontSize, FontStyle.Underline)
    Dim StartTest, RepTest As Integer
End Class
