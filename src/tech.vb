' Declares the designer half of the `tech` Windows Forms class: its Dispose override, its controls
' and data grid columns, and many form-level fields. The fields hold MySQL query text and readers,
' patient and report details, signature, header, footer and graph images, worker threads, and
' page-layout values for printing. No other methods are declared in this part.
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Runtime.CompilerServices.CallSite
Imports System.Runtime.CompilerServices
Imports Spire.Barcode
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Net.Mail
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.IO.File
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports Spire.Pdf
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class tech
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs if releasing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so managed objects are
            ' left alone. Components is Nothing when the designer added no container-owned
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last so the base Form cleanup happens after this class's own components are
            ' released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach to these controls with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents PrnEnvelop As System.Windows.Forms.Button
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ShowHeader As System.Windows.Forms.CheckBox
    Friend WithEvents stsPDF As System.Windows.Forms.Label
    ''' <summary>
    ''' These data grid columns are members of the form, so code can refer to them by name rather
    ''' than by index or header text.
    ''' </summary>
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TestName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nextc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Range As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These query strings are form-level, so each keeps its last text between calls until it is
    ''' assigned again.
    ''' </summary>
    Dim Query As String
    Dim SelField As String
    Dim raw As String
    Dim Query1 As String
    Dim QueryWeb As String
    Dim tTests As String
    ''' <summary>
    ''' An open MySqlDataReader keeps its connection busy until it is closed, so only one reader can
    ''' be open on a connection at a time.
    ''' </summary>
    Dim read1 As MySqlDataReader
    Dim readWeb As MySqlDataReader

    Private da As MySqlDataAdapter
    Private BlankValues As Boolean
    Private EnterPressed As Boolean
    Private read As MySqlDataReader

    Private bCancelEdit As Boolean
    Private CurrentSB As ListViewItem.ListViewSubItem
    Private CurrentItem As ListViewItem
    Dim VerifyQuery As String
    ''' <summary>
    ''' These are Public, so code outside the form can set or read them directly.
    ''' </summary>
    Public SampleID As String
    Public PackID As String
    Public Mobile As String
    Public TestComment As String
    Dim CultureEnd As Integer
    Dim BiogramStart As Integer

    ''' <summary>
    ''' If an Image is built from one of these streams with Image.FromStream, the stream must stay
    ''' open for as long as that image is used.
    ''' </summary>
    Dim TechSign As System.IO.MemoryStream
    Dim Header As System.IO.MemoryStream
    Dim Footer As System.IO.MemoryStream
    Dim TechDetails As String
    Public vPLT As String
    Public vLym As String
    Public vMid As String
    Public vRbc As String
    Public vGra As String
    Public vWBC As String


    ''' <summary>
    ''' These threads are shared fields, so starting a new thread in one of them replaces the
    ''' reference to the earlier thread.
    ''' </summary>
    Dim PltThread As Threading.Thread
    Dim LymThread As Threading.Thread
    Dim MidThread As Threading.Thread
    Dim RbcThread As Threading.Thread
    Dim GraThread As Threading.Thread

    Dim Query2 As String

    Dim Query3 As String

    Dim Query4 As String

    Dim Query5 As String

    Dim CustomerId As String
    Dim CustomerName As String
    Dim cAge As String
    Dim cSex As String
    Dim DoctorName As String
    Dim RegDate As String
    Dim ReportDate As String
    Dim Technician As String
    Dim LabIncharge As String

    Dim Signature As System.Drawing.Image
    Dim HeaderImage As System.Drawing.Image
    Dim FooterImage As System.Drawing.Image
    Dim WbcGraph As System.Drawing.Image
    Dim RbcGraph As System.Drawing.Image
    Dim PltGraph As System.Drawing.Image
    Dim GroupHeadName As String
    Dim SectionName As String
    Dim pTestName As String
    Dim TestValue As String
    Dim TestUnit As String
    Dim RefRange As String
    Dim TestMethod As String

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DECLARE FONT STYLES
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Dim LMargin As Integer      ' LEFT PAGE MARGIN
    ''' <summary>
    ''' The four margins are plain integers with no unit fixed here.
    ''' </summary>
    Dim RMargin As Integer      ' RIGHT PAGE MARGIN
    Dim TMargin As Integer      ' TOP PAGE MARGIN
    Dim BMargin As Integer      ' BOTTOM PAGE MARGIN

    Dim PageNumber As Integer   ' CURRENT PAGE NUMER
    Dim TotalPages As Integer
    ''' <summary>
    ''' ArrayList stores items as Object, so reading test details back requires a cast to the stored
    ''' type.
    ''' </summary>
    Dim TestData As ArrayList   ' HOLD TEST DEATILS FR PRINTING
    Dim bmpPLT As Bitmap
    Dim bmpWBC As Bitmap
    Dim bmpRBC As Bitmap
    ''' <summary>
    ''' This defaults to False until code assigns it.
    ''' </summary>
    Dim UploadStatus As Boolean
End Class
