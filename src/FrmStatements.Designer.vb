<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStatements
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.DtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.DtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.chkDetailed = New System.Windows.Forms.CheckBox()
        Me.chkPending = New System.Windows.Forms.CheckBox()
        Me.BtnView = New System.Windows.Forms.Button()
        Me.TxtOpBalance = New System.Windows.Forms.TextBox()
        Me.btnOpBalance = New System.Windows.Forms.Button()
        Me.btnCount = New System.Windows.Forms.Button()
        Me.BtnExport = New System.Windows.Forms.Button()
        Me.btnXL = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboType)
        Me.Panel1.Controls.Add(Me.DtpFromDate)
        Me.Panel1.Controls.Add(Me.DtpToDate)
        Me.Panel1.Controls.Add(Me.cboParty)
        Me.Panel1.Controls.Add(Me.chkDetailed)
        Me.Panel1.Controls.Add(Me.chkPending)
        Me.Panel1.Controls.Add(Me.BtnView)
        Me.Panel1.Controls.Add(Me.TxtOpBalance)
        Me.Panel1.Controls.Add(Me.btnOpBalance)
        Me.Panel1.Controls.Add(Me.btnCount)
        Me.Panel1.Controls.Add(Me.BtnExport)
        Me.Panel1.Controls.Add(Me.btnXL)
        Me.Panel1.Controls.Add(Me.BtnPrint)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 76)
        Me.Panel1.TabIndex = 0
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Items.AddRange(New Object() {"DAILY STATEMENT", "CANCELLED BILLS", "PENDING", "AGENT WISE", "PAYMENTS", "RECEIPTS", "TESTS BILLED", "TESTS PROCESSED"})
        Me.cboType.Location = New System.Drawing.Point(10, 10)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(160, 21)
        Me.cboType.TabIndex = 0
        '
        'DtpFromDate
        '
        Me.DtpFromDate.CustomFormat = "dd-MMM-yyyy"
        Me.DtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpFromDate.Location = New System.Drawing.Point(180, 10)
        Me.DtpFromDate.Name = "DtpFromDate"
        Me.DtpFromDate.Size = New System.Drawing.Size(110, 20)
        Me.DtpFromDate.TabIndex = 1
        '
        'DtpToDate
        '
        Me.DtpToDate.CustomFormat = "dd-MMM-yyyy"
        Me.DtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpToDate.Location = New System.Drawing.Point(300, 10)
        Me.DtpToDate.Name = "DtpToDate"
        Me.DtpToDate.Size = New System.Drawing.Size(110, 20)
        Me.DtpToDate.TabIndex = 2
        '
        'cboParty
        '
        Me.cboParty.Location = New System.Drawing.Point(420, 10)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(200, 21)
        Me.cboParty.TabIndex = 3
        '
        'chkDetailed
        '
        Me.chkDetailed.Location = New System.Drawing.Point(215, 43)
        Me.chkDetailed.Name = "chkDetailed"
        Me.chkDetailed.Size = New System.Drawing.Size(75, 22)
        Me.chkDetailed.TabIndex = 7
        Me.chkDetailed.Text = "Detailed"
        '
        'chkPending
        '
        Me.chkPending.Location = New System.Drawing.Point(295, 43)
        Me.chkPending.Name = "chkPending"
        Me.chkPending.Size = New System.Drawing.Size(100, 22)
        Me.chkPending.TabIndex = 8
        Me.chkPending.Text = "Pending only"
        '
        'BtnView
        '
        Me.BtnView.Location = New System.Drawing.Point(630, 8)
        Me.BtnView.Name = "BtnView"
        Me.BtnView.Size = New System.Drawing.Size(90, 26)
        Me.BtnView.TabIndex = 4
        Me.BtnView.Text = "&View"
        '
        'TxtOpBalance
        '
        Me.TxtOpBalance.Location = New System.Drawing.Point(10, 44)
        Me.TxtOpBalance.Name = "TxtOpBalance"
        Me.TxtOpBalance.ReadOnly = True
        Me.TxtOpBalance.Size = New System.Drawing.Size(90, 20)
        Me.TxtOpBalance.TabIndex = 5
        Me.TxtOpBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOpBalance
        '
        Me.btnOpBalance.Location = New System.Drawing.Point(105, 41)
        Me.btnOpBalance.Name = "btnOpBalance"
        Me.btnOpBalance.Size = New System.Drawing.Size(100, 26)
        Me.btnOpBalance.TabIndex = 6
        Me.btnOpBalance.Text = "EDIT Opening"
        '
        'btnCount
        '
        Me.btnCount.Location = New System.Drawing.Point(400, 41)
        Me.btnCount.Name = "btnCount"
        Me.btnCount.Size = New System.Drawing.Size(90, 26)
        Me.btnCount.TabIndex = 9
        Me.btnCount.Text = "Note &Count"
        '
        'BtnExport
        '
        Me.BtnExport.Location = New System.Drawing.Point(500, 41)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(75, 26)
        Me.BtnExport.TabIndex = 10
        Me.BtnExport.Text = "P&DF"
        '
        'btnXL
        '
        Me.btnXL.Location = New System.Drawing.Point(580, 41)
        Me.btnXL.Name = "btnXL"
        Me.btnXL.Size = New System.Drawing.Size(75, 26)
        Me.btnXL.TabIndex = 11
        Me.btnXL.Text = "&Excel"
        '
        'BtnPrint
        '
        Me.BtnPrint.Location = New System.Drawing.Point(660, 41)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(75, 26)
        Me.BtnPrint.TabIndex = 12
        Me.BtnPrint.Text = "&Print"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnCount = 8
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns(0).Width = 100
        Me.DataGridView1.Columns(1).Width = 90
        Me.DataGridView1.Columns(2).Width = 200
        Me.DataGridView1.Columns(3).Width = 170
        Me.DataGridView1.Columns(4).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridView1.Columns(5).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridView1.Columns(6).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridView1.Columns(7).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 76)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(840, 484)
        Me.DataGridView1.TabIndex = 1
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "Statement"
        '
        'FrmStatements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(840, 560)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmStatements"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Statements"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCount As System.Windows.Forms.Button
    Friend WithEvents BtnExport As System.Windows.Forms.Button
    Friend WithEvents btnXL As System.Windows.Forms.Button
End Class
