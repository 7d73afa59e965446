' Drives a customer and billing entry form that reads its numbering and lookup data from a MySQL
' schema named by mdiform.ClientID. At load it sets up the grids, feature tiers and print options
' from mdiform, then fills in the next customer ID and bill number. Each database routine opens
' the shared connection cn, reads through the shared reader read and disposes cn in its Finally
' block, so these routines run one after another and never overlap. Three reset routines return
' the entry fields to a blank state, each keeping different parts.
Imports MySql.Data.MySqlClient

Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Data.OleDb

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refills the shared AutoEmail list with each distinct customer email and attaches it as the
    ''' email box's suggestion source. If the query fails, the box still gets the list, which holds
    ''' whatever rows were read before the error.
    ''' </summary>
    Private Sub LoadAutoEmail()
        AutoEmail.Clear()
        Try
            cn.Open()
            Query = ("SELECT Distinct Email FROM " + mdiform.ClientID + ".Customer;")
            Dim command1 As MySqlCommand = New MySqlCommand(Query, cn)
            read = command1.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoEmail.Add(CStr(read.Item("Email")))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        CusEmail.AutoCompleteMode = Windows.Forms.AutoCompleteMode.SuggestAppend
        CusEmail.AutoCompleteSource = Windows.Forms.AutoCompleteSource.CustomSource
        CusEmail.AutoCompleteCustomSource = AutoEmail
    End Sub

    Private Sub customer1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' CBool on the check state maps Unchecked to False and both Checked and Indeterminate to
        ' True, and the result is saved for the next session.
        My.Settings.LaserPrint = CBool(PrnLaser.CheckState)
        My.Settings.Save()
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MdiParent = mdiform
        Me.Left = 0
        Me.Top = 0
        pnlEdit.Left = 0
        pnlEdit.Top = 188

        ' The format string "9" has no digit placeholders, so ToString returns the literal text
        ' "9" whatever the form's font size; each grid font below is therefore 9 point.
        DataGridView1.DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.FontFamily, CSng(Me.Font.Size.ToString("9")))
        DataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font(DataGridView1.ColumnHeadersDefaultCellStyle.Font.FontFamily, CSng(Me.Font.Size.ToString("9")))
        DGW1.DefaultCellStyle.Font = New Font(DGW1.DefaultCellStyle.Font.FontFamily, CSng(Me.Font.Size.ToString("9")))
        DGW1.ColumnHeadersDefaultCellStyle.Font = New Font(DGW1.ColumnHeadersDefaultCellStyle.Font.FontFamily, CSng(Me.Font.Size.ToString("9")))
        DgwTests.DefaultCellStyle.Font = New Font(DgwTests.DefaultCellStyle.Font.FontFamily, CSng(Me.Font.Size.ToString("9")))
        DgwTests.ColumnHeadersDefaultCellStyle.Font = New Font(DgwTests.ColumnHeadersDefaultCellStyle.Font.FontFamily, CSng(Me.Font.Size.ToString("9")))

        ' Features picks a tier: "1" hides history and quotes, "2" adds them without the IP box,
        ' and "3" also shows the IP box. Any other value leaves the designer settings and the
        ' current showIpOp untouched.
        If mdiform.Features = "1" Then
            GrpHistory.Visible = False
            BtnQuote.Enabled = False
            mdiform.showIpOp = "no"
        ElseIf mdiform.Features = "2" Then
            GrpHistory.Visible = True
            BtnQuote.Enabled = True
            txtIP.Visible = False
            lblIP.Visible = False
            mdiform.showIpOp = "no"
        ElseIf mdiform.Features = "3" Then
            GrpHistory.Visible = True
            BtnQuote.Enabled = True
            txtIP.Visible = True
            lblIP.Visible = True
            mdiform.showIpOp = "yes"
        End If

        PrnLaser.Checked = My.Settings.LaserPrint

        cbodr.AutoCompleteCustomSource = mdiform.AutoDr
        cusAdd.AutoCompleteCustomSource = mdiform.AutoLoc
        DgwTests.Visible = False
        ' The test search box and its match list float over the bill grid, which is made after them.
        TxtTests.BringToFront()
        DgwTests.BringToFront()

        If mdiform.AutoPrint = "yes" Then
            ChkPrint.Checked = True
        Else : ChkPrint.Checked = False
        End If

        ' chkBill is the inverse of the setting, checked only when DuplicateBill is not "yes".
        If mdiform.DuplicateBill = "yes" Then
            chkBill.Checked = False
        Else : chkBill.Checked = True
        End If

        If mdiform.PrintTestRequest = "yes" Then
            chkTestRequest.Checked = True
        Else : chkTestRequest.Checked = False
        End If

        ' When the IP box is hidden it gets a single space rather than empty text.
        If mdiform.showIpOp = "yes" Then
            lblIP.Visible = True
            txtIP.Text = ""
            txtIP.Visible = True
        Else
            lblIP.Visible = False
            txtIP.Text = " "
            txtIP.Visible = False
        End If

        If mdiform.CusStart.ToLower = "title" Then
            CusTitle.Focus()
        Else : CusName.Focus()
        End If

        ' An empty name means a new customer, so both a customer ID and a bill number are fetched;
        ' otherwise only the bill number is.
        If CusName.Text = "" Then LoadNextCIDNumber() Else LoadNextBillNumber()
    End Sub

    Private Sub LoadNextCIDNumber()
        ' ifnull supplies the first ID when the table has no rows, for example 500001 on an empty
        ' table; with a current maximum of 500120 the next ID is 500121.
        Query = "SELECT ifnull(max(`CID`)+1,500001) as `NextCID` FROM `" & mdiform.ClientID & "`.`Customer`"

        Try
            cn.Open()
            Dim Command As MySqlCommand = New MySqlCommand(Query, cn)
            read = Command.ExecuteReader
            If read.HasRows Then
                While read.Read
                    CusID.Text = CStr(read.Item("NextCID"))
                End While
            Else
                CusID.Text = ""
            End If
            ' The reader must be closed before the second command runs on the same open
            ' connection.
            read.Close()

            ' Bill numbers follow the same rule, starting at 100001 on an empty Bill table.
            Query = "SELECT ifnull(max(`BillNo`)+1,100001) as `NextBill` FROM `" & mdiform.ClientID & "`.`Bill`"

            Command = New MySqlCommand(Query, cn)
            read = Command.ExecuteReader
            If read.HasRows Then
                While read.Read
                    lblBillNo.Text = CStr(read.Item("NextBill"))
                End While
            Else
                lblBillNo.Text = ""
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same bill number query as in LoadNextCIDNumber, for when a customer is already on the form
    ''' and keeps its ID.
    ''' </summary>
    Private Sub LoadNextBillNumber()
        Query = "SELECT ifnull(max(`BillNo`)+1,100001) as `NextBill` FROM `" & mdiform.ClientID & "`.`Bill`"

        Try
            cn.Open()
            Dim Command As MySqlCommand = New MySqlCommand(Query, cn)
            read = Command.ExecuteReader
            If read.HasRows Then
                While read.Read
                    lblBillNo.Text = CStr(read.Item("NextBill"))
                End While
            Else
                lblBillNo.Text = ""
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Full reset for a new entry: it also clears the name, the OldUser flag and the pending test
    ''' list, which the other two reset routines keep.
    ''' </summary>
    Private Sub clear()
        OldUser = False
        TestsToRequest = ""
        CusTitle.Enabled = True
        CusAge.Enabled = True
        CusMonth.Enabled = True
        male.Enabled = True
        female.Enabled = True
        CusMob.Enabled = True
        CusEmail.Enabled = True
        cusAdd.Enabled = True
        cbodr.Enabled = True
        txtIP.Enabled = True
        txtIP.Text = ""

        CusID.Text = ""
        ' Index 0 is selected first and the text is blanked afterwards, so the combo shows no
        ' title even when item 0 has one.
        CusTitle.SelectedIndex = 0
        CusTitle.Text = ""
        CusName.Text = ""
        CusAge.Text = ""
        CusMonth.Text = ""
        male.Checked = True
        CusMob.Text = ""
        CusEmail.Text = ""
        cusAdd.Text = ""
        cbodr.Text = ""
        GrdHistory.Rows.Clear()
        BtnSave.Enabled = True
        BtnSave.Text = "&Save Customer"
        DataGridView1.Visible = False
        Passwd.Text = ""
        resetcolor()


        If mdiform.CusStart.ToLower = "title" Then
            CusTitle.Focus()
        Else : CusName.Focus()
        End If

        ' Closes the shared connection so the next database routine can open it again.
        cn.Close()
    End Sub


    ''' <summary>
    ''' Same as clear but keeps the customer name, OldUser and TestsToRequest.
    ''' </summary>
    Private Sub ClearCustData()
        CusTitle.Enabled = True
        CusAge.Enabled = True
        CusMonth.Enabled = True
        male.Enabled = True
        female.Enabled = True
        CusMob.Enabled = True
        CusEmail.Enabled = True
        cusAdd.Enabled = True
        cbodr.Enabled = True
        txtIP.Enabled = True
        txtIP.Text = ""

        CusID.Text = ""
        CusTitle.SelectedIndex = 0
        CusTitle.Text = ""
        CusAge.Text = ""
        CusMonth.Text = ""

        male.Checked = True
        CusMob.Text = ""
        CusEmail.Text = ""
        cusAdd.Text = ""
        cbodr.Text = ""
        GrdHistory.Rows.Clear()
        BtnSave.Enabled = True
        BtnSave.Text = "&Save Customer"
        DataGridView1.Visible = False
        Passwd.Text = ""
        resetcolor()

        If mdiform.CusStart.ToLower = "title" Then
            CusTitle.Focus()
        Else : CusName.Focus()
        End If

        cn.Close()
    End Sub

    ''' <summary>
    ''' The lightest reset: besides the name, it keeps the title selection index, the visibility of
    ''' DataGridView1, the field colours, the focus and the connection state, all of which the other
    ''' two reset routines change.
    ''' </summary>
    Private Sub ClearCustDetails()
        CusTitle.Enabled = True
        CusAge.Enabled = True
        CusMonth.Enabled = True
        male.Enabled = True
        female.Enabled = True
        CusMob.Enabled = True
        CusEmail.Enabled = True
        cusAdd.Enabled = True
        cbodr.Enabled = True
        txtIP.Enabled = True
        txtIP.Text = ""

        CusID.Text = ""
        CusTitle.Text = ""
        CusAge.Text = ""
        CusMonth.Text = ""
        male.Checked = True
        CusMob.Text = ""
        CusEmail.Text = ""
        cusAdd.Text = ""
        cbodr.Text = ""
        GrdHistory.Rows.Clear()
        BtnSave.Enabled = True
        BtnSave.Text = "&Save Customer"
        Passwd.Text = ""
    End Sub
End Class
