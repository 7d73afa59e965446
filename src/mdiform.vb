' Part of the main MDI window's class: the designer-managed disposal and control fields, shared
' connection and reader fields, a large set of public settings fields, and one menu handler that
' exports the price list. The handler reads the TestsNGroups table of the ClientID schema into a
' DataTable through the form's cn connection, closes and disposes that connection, asks the user
' for a file path, then writes the rows to an .xlsx worksheet with OfficeOpenXml. The handler uses
' only its own DataTable and dialog, apart from cn, Query and ClientID.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.IO
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports System.Threading
Imports OfficeOpenXml
Imports OfficeOpenXml.Table
Imports OfficeOpenXml.Style
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose runs even if disposing the component
        ' container throws.
        Try
            ' disposing is False when the call comes from the finalizer, and then only the base
            ' class cleans up, so managed components are released only on an explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; for example,
    ''' EXPORTPRICELISTToolStripMenuItem is wired to the export handler at the end of this class.
    ''' </summary>
    Friend WithEvents ExtendLicense1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CBCStat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Locations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurgeWebLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bill As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Age As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlsReport As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TlsCustomer As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents PnlSearch As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WebTimer As System.Windows.Forms.Timer
    Friend WithEvents tlsAcc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivityLogsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CBCLISTENToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThisDayName As System.Windows.Forms.TextBox
    Friend WithEvents EXPORTPRICELISTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SnoozeTimer As System.Windows.Forms.Timer
    Friend WithEvents tlsReminder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents licNotice As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultingDoctorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CLEARDATAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EXPORTCUSTOMERDATAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProcessPDFFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These connections and readers are class-level, so every method of the form works on the same
    ''' objects; the export handler opens, closes and disposes cn.
    ''' </summary>
    Dim cn, cn1, CnWeb As MySqlConnection
    Dim read, read1, readWeb As MySqlDataReader
    Dim raw() As String
    Public BcodePrinter As String
    Public BillPrinter As String
    Public ReportPrinter As String
    ''' <summary>
    ''' The settings are Public fields, so code outside this form can read and set them on the form
    ''' instance.
    ''' </summary>
    Public AutoRecieve, PrintLock, OldBillEditHours, AbnormalAlert As String
    Public AutoBoldAbnormal, NewReport, ResultAlign As String
    Public AutoSaveDoctors, AutoSaveLocations As String
    Public Clients, Features, Validity As String
    Public WebPwd, WebUid, WebDB, WebServer, LicExpired As String
    Public ShowLAB As String
    Public EnableCulture As String
    Public ShowMethods As String
    Public NeverEdit As String
    Public ShowHeading As String
    Public AutoPrint As String

    Public FromEmail As String
    Public EmailPassword As String
    Public EmailServer As String
    Public SSLEnabled As String

    Public LabName, LabAddress, LabTel, LabTime As String
    Public BkupCmd, BkupFolder As String
    Public PortCBC, BaudCBC, AutoCBC, ListenCBC, CBCSecurity, CBCIntegration, showIpOp As String
    Public BarcodePrinting, DuplicateBill As String
    Public BarcodeType, ResultStyle As String
    Public SmsString1, SmsString2 As String
    Public SMSUserID, SMSPassword, SMSSenderID As String
    Public SMSUpload As String
    Public PrintTestRequest As String
    Public AutoSendSMS As String
    Public Reminder, SMTPPort As Integer
    Public TopMargin, BottomMargin, PDFTopMargin, PDFBottomMargin As Integer
    Public PanelWidth As Integer

    Dim Query As String
    Dim Query1 As String
    Dim QueryWeb As String
    Dim NRaw As Integer
    Public HasCBC As Boolean
    Public AskForPrinter As Boolean
    Dim WebUploadStatus As String
    Dim CBCcn As MySqlConnection
    Dim CBCread As MySqlDataReader
    Dim CBCQuery As String
    Public BookingSMS As String
    Dim totalBuffer As String
    ''' <summary>
    ''' Shared fields hold one value per process for all mdiform instances and can be reached as
    ''' mdiform.ReportType and so on without an instance.
    ''' </summary>
    Public Shared ReportType As String
    Public Shared CusStart As String
    Public Shared BillStatus As String
    Public Shared Psid As String
    Public Shared Technician As String
    Public Shared TechID As String
    Public Status As Integer
    Public Tries As Integer
    Public LoadCustomer As Boolean
    Dim Bytenumber As Integer
    Dim ByteToRead As Integer
    Dim comOpen As Boolean
    Public SMSType As String
    Public SMSResult As String
    Dim WebUpdateThread As Thread
    Dim RowC As Integer
    Dim Header As MemoryStream
    Dim Footer As MemoryStream
    Dim yPOS As Integer
    Dim LogCn As MySqlConnection
    Dim LogQuery As String
    Dim LogRead As MySqlDataReader

    ''' <summary>
    ''' EXPORT PRICE LIST: every test and group with its code and rate into an Excel sheet.
    ''' </summary>
    Private Sub EXPORTPRICELISTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXPORTPRICELISTToolStripMenuItem.Click
        Dim dtPrice As New DataTable
        ' ClientID is placed in backticks as the schema name. Sorting by Type and then Name groups
        ' each type's rows together, in alphabetical order within the group.
        Query = "SELECT `Code`, `Name`, `Rate`, `Type` FROM `" & ClientID & "`.`TestsNGroups` ORDER BY `Type`, `Name`;"
        Try
            ' The connection is opened explicitly, and the Fill call below runs on it.
            cn.Open()
            Dim da As New MySqlDataAdapter(New MySqlCommand(Query, cn))
            da.Fill(dtPrice)
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            ' Finally runs on both the success path and the Exit Sub path, so cn is disposed
            ' either way.
            cn.Dispose()
        End Try
        Dim save As New SaveFileDialog()
        save.Filter = "Excel  File (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        save.Title = "SELECT EXCEL FILE NAME AND PATH"
        save.DefaultExt = "xlsx"
        ' The suggested name follows the pattern PriceList-day-abbreviated month-four digit
        ' year.xlsx, for example a name with a 15, a three-letter month and a year in it.
        save.FileName = "PriceList-" & Format(Now, "dd-MMM-yyyy") & ".xlsx"
        ' If the user cancels, no file is written and the rows loaded into dtPrice are discarded.
        If save.ShowDialog() = DialogResult.OK Then
            Using pck As New ExcelPackage()
                Dim ws As ExcelWorksheet = pck.Workbook.Worksheets.Add("Price List")
                ' With True as the second argument, the column names Code, Name, Rate and Type
                ' become row 1 and the data starts at row 2, styled as a Medium2 table.
                ws.Cells("A1").LoadFromDataTable(dtPrice, True, TableStyles.Medium2)
                ws.Row(1).Style.Font.Bold = True
                ' Column 3 is Rate because of the SELECT order, so a rate of 150 is shown as
                ' 150.00 and 99.5 as 99.50.
                ws.Column(3).Style.Numberformat.Format = "0.00"
                ' Autofit runs after the data is loaded, so each column width fits the longest
                ' value in it.
                ws.Cells.AutoFitColumns()
                ' The Using block disposes the package after SaveAs has written the file to the
                ' chosen path.
                pck.SaveAs(New FileInfo(save.FileName))
            End Using
            ' This message appears only after SaveAs has returned without throwing.
            MsgBox("Price List Exported Successfully", MsgBoxStyle.Information)
        End If
    End Sub

End Class
