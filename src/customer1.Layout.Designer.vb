Partial Class customer1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle9 = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(customer1))
        Me.CusName = New System.Windows.Forms.TextBox()
        Me.CusAge = New System.Windows.Forms.TextBox()
        Me.CusEmail = New System.Windows.Forms.TextBox()
        Me.CusMob = New System.Windows.Forms.TextBox()
        Me.CusID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mobile_num = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.customer_id = New System.Windows.Forms.Label()
        Me.GrpHistory = New System.Windows.Forms.GroupBox()
        Me.GrdHistory = New System.Windows.Forms.DataGridView()
        Me.cBillNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlEdit = New System.Windows.Forms.Panel()
        Me.btnSaveCus = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CusTitle = New System.Windows.Forms.ComboBox()
        Me.Passwd = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CusMonth = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.female = New System.Windows.Forms.RadioButton()
        Me.male = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.TESTID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RATE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSaveBill = New System.Windows.Forms.Button()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtDiscount = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtBalance = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DgwTests = New System.Windows.Forms.DataGridView()
        Me.tID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtTests = New System.Windows.Forms.TextBox()
        Me.TxtBill = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.cID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMobile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEmail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCard = New System.Windows.Forms.TextBox()
        Me.btnBooking = New System.Windows.Forms.Button()
        Me.lblBillNo = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkTestRequest = New System.Windows.Forms.CheckBox()
        Me.ChkPrint = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GTotal = New System.Windows.Forms.TextBox()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAdv = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnQuote = New System.Windows.Forms.Button()
        Me.PrnLaser = New System.Windows.Forms.CheckBox()
        Me.chkBill = New System.Windows.Forms.CheckBox()
        Me.cusAdd = New System.Windows.Forms.TextBox()
        Me.cbodr = New System.Windows.Forms.TextBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument()
        Me.GrpHistory.SuspendLayout()
        CType(Me.GrdHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEdit.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CusName
        '
        Me.CusName.BackColor = System.Drawing.Color.White
        Me.CusName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CusName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusName.Location = New System.Drawing.Point(125, 47)
        Me.CusName.Name = "CusName"
        Me.CusName.Size = New System.Drawing.Size(341, 26)
        Me.CusName.TabIndex = 2
        '
        'CusAge
        '
        Me.CusAge.BackColor = System.Drawing.Color.White
        Me.CusAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusAge.Location = New System.Drawing.Point(125, 75)
        Me.CusAge.Name = "CusAge"
        Me.CusAge.Size = New System.Drawing.Size(45, 26)
        Me.CusAge.TabIndex = 3
        '
        'CusEmail
        '
        Me.CusEmail.BackColor = System.Drawing.Color.White
        Me.CusEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.CusEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusEmail.Location = New System.Drawing.Point(125, 132)
        Me.CusEmail.Name = "CusEmail"
        Me.CusEmail.Size = New System.Drawing.Size(341, 26)
        Me.CusEmail.TabIndex = 7
        '
        'CusMob
        '
        Me.CusMob.BackColor = System.Drawing.Color.White
        Me.CusMob.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusMob.Location = New System.Drawing.Point(125, 104)
        Me.CusMob.Name = "CusMob"
        Me.CusMob.Size = New System.Drawing.Size(341, 26)
        Me.CusMob.TabIndex = 5
        '
        'CusID
        '
        Me.CusID.BackColor = System.Drawing.Color.MistyRose
        Me.CusID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusID.Location = New System.Drawing.Point(352, 14)
        Me.CusID.Name = "CusID"
        Me.CusID.ReadOnly = True
        Me.CusID.Size = New System.Drawing.Size(115, 26)
        Me.CusID.TabIndex = 1
        Me.CusID.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(46, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Location:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(74, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = " Age:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(65, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(47, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Email ID:"
        '
        'mobile_num
        '
        Me.mobile_num.AutoSize = True
        Me.mobile_num.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mobile_num.Location = New System.Drawing.Point(61, 108)
        Me.mobile_num.Name = "mobile_num"
        Me.mobile_num.Size = New System.Drawing.Size(59, 20)
        Me.mobile_num.TabIndex = 1
        Me.mobile_num.Text = "Mobile:"
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(487, 299)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(130, 29)
        Me.BtnSave.TabIndex = 11
        Me.BtnSave.Text = "&Save Customer"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'customer_id
        '
        Me.customer_id.AutoSize = True
        Me.customer_id.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.customer_id.Location = New System.Drawing.Point(252, 19)
        Me.customer_id.Name = "customer_id"
        Me.customer_id.Size = New System.Drawing.Size(100, 20)
        Me.customer_id.TabIndex = 0
        Me.customer_id.Text = "Customer Id:"
        '
        'GrpHistory
        '
        Me.GrpHistory.Controls.Add(Me.GrdHistory)
        Me.GrpHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpHistory.Location = New System.Drawing.Point(469, 41)
        Me.GrpHistory.Margin = New System.Windows.Forms.Padding(0)
        Me.GrpHistory.Name = "GrpHistory"
        Me.GrpHistory.Size = New System.Drawing.Size(274, 253)
        Me.GrpHistory.TabIndex = 54
        Me.GrpHistory.TabStop = False
        Me.GrpHistory.Text = "History"
        '
        'GrdHistory
        '
        Me.GrdHistory.AllowUserToAddRows = False
        Me.GrdHistory.AllowUserToDeleteRows = False
        Me.GrdHistory.AllowUserToResizeColumns = False
        Me.GrdHistory.AllowUserToResizeRows = False
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrdHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.GrdHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cBillNo, Me.cuDate})
        Me.GrdHistory.Location = New System.Drawing.Point(6, 17)
        Me.GrdHistory.MultiSelect = False
        Me.GrdHistory.Name = "GrdHistory"
        Me.GrdHistory.ReadOnly = True
        Me.GrdHistory.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrdHistory.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GrdHistory.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GrdHistory.Size = New System.Drawing.Size(263, 230)
        Me.GrdHistory.TabIndex = 62
        Me.GrdHistory.TabStop = False
        '
        'cBillNo
        '
        Me.cBillNo.HeaderText = "Bill No"
        Me.cBillNo.Name = "cBillNo"
        Me.cBillNo.ReadOnly = True
        Me.cBillNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.cBillNo.Width = 90
        '
        'cuDate
        '
        Me.cuDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cuDate.HeaderText = "Date"
        Me.cuDate.Name = "cuDate"
        Me.cuDate.ReadOnly = True
        Me.cuDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'pnlEdit
        '
        Me.pnlEdit.Controls.Add(Me.btnSaveCus)
        Me.pnlEdit.Controls.Add(Me.Button1)
        Me.pnlEdit.Location = New System.Drawing.Point(702, 342)
        Me.pnlEdit.Name = "pnlEdit"
        Me.pnlEdit.Size = New System.Drawing.Size(742, 357)
        Me.pnlEdit.TabIndex = 192
        Me.pnlEdit.Visible = False
        '
        'btnSaveCus
        '
        Me.btnSaveCus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveCus.Location = New System.Drawing.Point(216, 7)
        Me.btnSaveCus.Name = "btnSaveCus"
        Me.btnSaveCus.Size = New System.Drawing.Size(130, 29)
        Me.btnSaveCus.TabIndex = 193
        Me.btnSaveCus.Text = "&Save Customer"
        Me.btnSaveCus.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(352, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 29)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CusTitle
        '
        Me.CusTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusTitle.FormattingEnabled = True
        Me.CusTitle.Items.AddRange(New Object() {"Mr.", "Mrs.", "Miss.", "Baby.", "Master."})
        Me.CusTitle.Location = New System.Drawing.Point(125, 17)
        Me.CusTitle.Name = "CusTitle"
        Me.CusTitle.Size = New System.Drawing.Size(100, 28)
        Me.CusTitle.TabIndex = 1
        '
        'Passwd
        '
        Me.Passwd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Passwd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.Passwd.BackColor = System.Drawing.Color.MistyRose
        Me.Passwd.Enabled = False
        Me.Passwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Passwd.Location = New System.Drawing.Point(540, 105)
        Me.Passwd.Name = "Passwd"
        Me.Passwd.Size = New System.Drawing.Size(127, 26)
        Me.Passwd.TabIndex = 64
        Me.Passwd.TabStop = False
        Me.Passwd.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(472, 110)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 20)
        Me.Label9.TabIndex = 63
        Me.Label9.Text = "Passwd:"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(30, 198)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 20)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "Ref. By. Dr:"
        '
        'CusMonth
        '
        Me.CusMonth.BackColor = System.Drawing.Color.White
        Me.CusMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusMonth.Location = New System.Drawing.Point(231, 75)
        Me.CusMonth.Name = "CusMonth"
        Me.CusMonth.Size = New System.Drawing.Size(78, 26)
        Me.CusMonth.TabIndex = 69
        Me.CusMonth.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(173, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 20)
        Me.Label8.TabIndex = 70
        Me.Label8.Text = "Month:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.female)
        Me.Panel1.Controls.Add(Me.male)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(318, 76)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(147, 24)
        Me.Panel1.TabIndex = 4
        Me.Panel1.TabStop = True
        '
        'female
        '
        Me.female.AutoSize = True
        Me.female.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.female.Location = New System.Drawing.Point(65, 2)
        Me.female.Name = "female"
        Me.female.Size = New System.Drawing.Size(79, 20)
        Me.female.TabIndex = 51
        Me.female.Text = "FEMALE"
        Me.female.UseVisualStyleBackColor = True
        '
        'male
        '
        Me.male.AutoSize = True
        Me.male.Checked = True
        Me.male.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.male.Location = New System.Drawing.Point(4, 2)
        Me.male.Name = "male"
        Me.male.Size = New System.Drawing.Size(62, 20)
        Me.male.TabIndex = 50
        Me.male.TabStop = True
        Me.male.Text = "MALE"
        Me.male.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(78, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 20)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "Title:"
        '
        'DGW1
        '
        Me.DGW1.AllowUserToAddRows = False
        Me.DGW1.AllowUserToDeleteRows = False
        Me.DGW1.AllowUserToResizeColumns = False
        Me.DGW1.AllowUserToResizeRows = False
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TESTID, Me.SerialNo, Me.TEST, Me.RATE})
        Me.DGW1.Location = New System.Drawing.Point(70, 221)
        Me.DGW1.MultiSelect = False
        Me.DGW1.Name = "DGW1"
        Me.DGW1.RowHeadersVisible = False
        Me.DGW1.RowHeadersWidth = 25
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGW1.Size = New System.Drawing.Size(394, 268)
        Me.DGW1.TabIndex = 141
        Me.DGW1.TabStop = False
        '
        'TESTID
        '
        Me.TESTID.HeaderText = "ID"
        Me.TESTID.Name = "TESTID"
        Me.TESTID.ReadOnly = True
        Me.TESTID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.TESTID.Visible = False
        Me.TESTID.Width = 60
        '
        'SerialNo
        '
        Me.SerialNo.HeaderText = ""
        Me.SerialNo.Name = "SerialNo"
        Me.SerialNo.ReadOnly = True
        Me.SerialNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.SerialNo.Width = 25
        '
        'TEST
        '
        Me.TEST.FillWeight = 5.076141!
        Me.TEST.HeaderText = "Test Name"
        Me.TEST.Name = "TEST"
        Me.TEST.ReadOnly = True
        Me.TEST.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.TEST.Width = 280
        '
        'RATE
        '
        Me.RATE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.RATE.DefaultCellStyle = DataGridViewCellStyle9
        Me.RATE.FillWeight = 194.9239!
        Me.RATE.HeaderText = "Rate"
        Me.RATE.Name = "RATE"
        Me.RATE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RATE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'btnSaveBill
        '
        Me.btnSaveBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveBill.Location = New System.Drawing.Point(560, 517)
        Me.btnSaveBill.Name = "btnSaveBill"
        Me.btnSaveBill.Size = New System.Drawing.Size(103, 29)
        Me.btnSaveBill.TabIndex = 144
        Me.btnSaveBill.Text = " SAVE BILL"
        Me.btnSaveBill.UseVisualStyleBackColor = True
        '
        'TxtTotal
        '
        Me.TxtTotal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtTotal.BackColor = System.Drawing.Color.White
        Me.TxtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(560, 342)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(102, 24)
        Me.TxtTotal.TabIndex = 152
        Me.TxtTotal.Text = "0.00"
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(512, 345)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 18)
        Me.Label11.TabIndex = 151
        Me.Label11.Text = "Total:"
        '
        'TxtDiscount
        '
        Me.TxtDiscount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtDiscount.BackColor = System.Drawing.Color.White
        Me.TxtDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiscount.Location = New System.Drawing.Point(560, 369)
        Me.TxtDiscount.Name = "TxtDiscount"
        Me.TxtDiscount.Size = New System.Drawing.Size(102, 24)
        Me.TxtDiscount.TabIndex = 142
        Me.TxtDiscount.Text = "0.00"
        Me.TxtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(472, 321)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 18)
        Me.Label6.TabIndex = 153
        '
        'TxtBalance
        '
        Me.TxtBalance.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtBalance.BackColor = System.Drawing.Color.White
        Me.TxtBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBalance.Location = New System.Drawing.Point(560, 477)
        Me.TxtBalance.Name = "TxtBalance"
        Me.TxtBalance.ReadOnly = True
        Me.TxtBalance.Size = New System.Drawing.Size(102, 24)
        Me.TxtBalance.TabIndex = 154
        Me.TxtBalance.Text = "0.00"
        Me.TxtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(492, 480)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 18)
        Me.Label13.TabIndex = 157
        Me.Label13.Text = "Balance:"
        '
        'DgwTests
        '
        Me.DgwTests.AllowUserToAddRows = False
        Me.DgwTests.AllowUserToDeleteRows = False
        Me.DgwTests.AllowUserToOrderColumns = True
        Me.DgwTests.AllowUserToResizeColumns = False
        Me.DgwTests.AllowUserToResizeRows = False
        Me.DgwTests.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DgwTests.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DgwTests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgwTests.ColumnHeadersVisible = False
        Me.DgwTests.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tID, Me.tName, Me.tRate, Me.tType})
        Me.DgwTests.GridColor = System.Drawing.SystemColors.ControlLight
        Me.DgwTests.Location = New System.Drawing.Point(72, 295)
        Me.DgwTests.MultiSelect = False
        Me.DgwTests.Name = "DgwTests"
        Me.DgwTests.ReadOnly = True
        Me.DgwTests.RowHeadersVisible = False
        Me.DgwTests.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgwTests.Size = New System.Drawing.Size(390, 138)
        Me.DgwTests.TabIndex = 156
        Me.DgwTests.TabStop = False
        Me.DgwTests.Visible = False
        '
        'tID
        '
        Me.tID.HeaderText = "ID"
        Me.tID.Name = "tID"
        Me.tID.ReadOnly = True
        Me.tID.Width = 40
        '
        'tName
        '
        Me.tName.HeaderText = "Name"
        Me.tName.Name = "tName"
        Me.tName.ReadOnly = True
        Me.tName.Width = 230
        '
        'tRate
        '
        Me.tRate.HeaderText = "Rate"
        Me.tRate.Name = "tRate"
        Me.tRate.ReadOnly = True
        Me.tRate.Width = 50
        '
        'tType
        '
        Me.tType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tType.HeaderText = "Type"
        Me.tType.Name = "tType"
        Me.tType.ReadOnly = True
        '
        'TxtTests
        '
        Me.TxtTests.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TxtTests.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TxtTests.BackColor = System.Drawing.Color.White
        Me.TxtTests.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTests.Location = New System.Drawing.Point(72, 244)
        Me.TxtTests.Name = "TxtTests"
        Me.TxtTests.Size = New System.Drawing.Size(390, 22)
        Me.TxtTests.TabIndex = 159
        Me.TxtTests.TabStop = False
        '
        'TxtBill
        '
        Me.TxtBill.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtBill.Enabled = False
        Me.TxtBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBill.Location = New System.Drawing.Point(657, 104)
        Me.TxtBill.Name = "TxtBill"
        Me.TxtBill.Size = New System.Drawing.Size(81, 26)
        Me.TxtBill.TabIndex = 160
        Me.TxtBill.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cID, Me.cName, Me.cMobile, Me.cEmail, Me.cLocation})
        Me.DataGridView1.Location = New System.Drawing.Point(-362, 193)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.Size = New System.Drawing.Size(609, 146)
        Me.DataGridView1.TabIndex = 68
        Me.DataGridView1.TabStop = False
        Me.DataGridView1.Visible = False
        '
        'cID
        '
        Me.cID.HeaderText = "ID"
        Me.cID.Name = "cID"
        Me.cID.ReadOnly = True
        Me.cID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.cID.Width = 60
        '
        'cName
        '
        Me.cName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cName.HeaderText = "Name"
        Me.cName.Name = "cName"
        Me.cName.ReadOnly = True
        Me.cName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'cMobile
        '
        Me.cMobile.HeaderText = "Mobile"
        Me.cMobile.Name = "cMobile"
        Me.cMobile.ReadOnly = True
        Me.cMobile.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'cEmail
        '
        Me.cEmail.HeaderText = "E-MAIL"
        Me.cEmail.Name = "cEmail"
        Me.cEmail.ReadOnly = True
        Me.cEmail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.cEmail.Width = 120
        '
        'cLocation
        '
        Me.cLocation.HeaderText = "Location"
        Me.cLocation.Name = "cLocation"
        Me.cLocation.ReadOnly = True
        Me.cLocation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightCoral
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtCard)
        Me.GroupBox2.Controls.Add(Me.btnBooking)
        Me.GroupBox2.Controls.Add(Me.lblBillNo)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.pnlEdit)
        Me.GroupBox2.Controls.Add(Me.chkTestRequest)
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Controls.Add(Me.GrpHistory)
        Me.GroupBox2.Controls.Add(Me.DgwTests)
        Me.GroupBox2.Controls.Add(Me.TxtTests)
        Me.GroupBox2.Controls.Add(Me.ChkPrint)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.GTotal)
        Me.GroupBox2.Controls.Add(Me.lblIP)
        Me.GroupBox2.Controls.Add(Me.txtIP)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtAdv)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TxtBill)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TxtBalance)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TxtDiscount)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TxtTotal)
        Me.GroupBox2.Controls.Add(Me.btnSaveBill)
        Me.GroupBox2.Controls.Add(Me.DGW1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.CusMonth)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Passwd)
        Me.GroupBox2.Controls.Add(Me.CusTitle)
        Me.GroupBox2.Controls.Add(Me.customer_id)
        Me.GroupBox2.Controls.Add(Me.mobile_num)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.CusID)
        Me.GroupBox2.Controls.Add(Me.CusMob)
        Me.GroupBox2.Controls.Add(Me.CusEmail)
        Me.GroupBox2.Controls.Add(Me.CusAge)
        Me.GroupBox2.Controls.Add(Me.CusName)
        Me.GroupBox2.Controls.Add(Me.BtnSave)
        Me.GroupBox2.Controls.Add(Me.BtnQuote)
        Me.GroupBox2.Controls.Add(Me.PrnLaser)
        Me.GroupBox2.Controls.Add(Me.chkBill)
        Me.GroupBox2.Controls.Add(Me.cusAdd)
        Me.GroupBox2.Controls.Add(Me.cbodr)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(744, 548)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(483, 453)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 18)
        Me.Label16.TabIndex = 210
        Me.Label16.Text = "Bank/UPI:"
        '
        'txtCard
        '
        Me.txtCard.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.txtCard.BackColor = System.Drawing.Color.White
        Me.txtCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCard.Location = New System.Drawing.Point(560, 450)
        Me.txtCard.Name = "txtCard"
        Me.txtCard.Size = New System.Drawing.Size(102, 24)
        Me.txtCard.TabIndex = 209
        Me.txtCard.TabStop = False
        Me.txtCard.Text = "0.00"
        Me.txtCard.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnBooking
        '
        Me.btnBooking.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBooking.Location = New System.Drawing.Point(623, 299)
        Me.btnBooking.Name = "btnBooking"
        Me.btnBooking.Size = New System.Drawing.Size(115, 29)
        Me.btnBooking.TabIndex = 202
        Me.btnBooking.Text = "Dr. BOOKING"
        Me.btnBooking.UseVisualStyleBackColor = True
        Me.btnBooking.Visible = False
        '
        'lblBillNo
        '
        Me.lblBillNo.BackColor = System.Drawing.Color.MistyRose
        Me.lblBillNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBillNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillNo.Location = New System.Drawing.Point(542, 13)
        Me.lblBillNo.Name = "lblBillNo"
        Me.lblBillNo.Size = New System.Drawing.Size(115, 26)
        Me.lblBillNo.TabIndex = 197
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(482, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 20)
        Me.Label15.TabIndex = 196
        Me.Label15.Text = "Bill No :"
        '
        'chkTestRequest
        '
        Me.chkTestRequest.AutoSize = True
        Me.chkTestRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTestRequest.Location = New System.Drawing.Point(231, 522)
        Me.chkTestRequest.Name = "chkTestRequest"
        Me.chkTestRequest.Size = New System.Drawing.Size(75, 20)
        Me.chkTestRequest.TabIndex = 192
        Me.chkTestRequest.TabStop = False
        Me.chkTestRequest.Text = "Print TR"
        Me.chkTestRequest.UseVisualStyleBackColor = True
        Me.chkTestRequest.Visible = False
        '
        'ChkPrint
        '
        Me.ChkPrint.AutoSize = True
        Me.ChkPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPrint.Location = New System.Drawing.Point(406, 522)
        Me.ChkPrint.Name = "ChkPrint"
        Me.ChkPrint.Size = New System.Drawing.Size(135, 20)
        Me.ChkPrint.TabIndex = 175
        Me.ChkPrint.TabStop = False
        Me.ChkPrint.Text = "Print While Saving"
        Me.ChkPrint.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(467, 399)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 18)
        Me.Label14.TabIndex = 172
        Me.Label14.Text = "Grand Total:"
        '
        'GTotal
        '
        Me.GTotal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.GTotal.BackColor = System.Drawing.Color.White
        Me.GTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GTotal.Location = New System.Drawing.Point(560, 396)
        Me.GTotal.Name = "GTotal"
        Me.GTotal.ReadOnly = True
        Me.GTotal.Size = New System.Drawing.Size(102, 24)
        Me.GTotal.TabIndex = 171
        Me.GTotal.TabStop = False
        Me.GTotal.Text = "0.00"
        Me.GTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIP
        '
        Me.lblIP.AutoSize = True
        Me.lblIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIP.Location = New System.Drawing.Point(466, 50)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(57, 20)
        Me.lblIP.TabIndex = 167
        Me.lblIP.Text = "Other :"
        Me.lblIP.Visible = False
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.Color.White
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.Location = New System.Drawing.Point(524, 46)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(208, 26)
        Me.txtIP.TabIndex = 168
        Me.txtIP.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(486, 373)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 18)
        Me.Label12.TabIndex = 164
        Me.Label12.Text = "Discount:"
        '
        'txtAdv
        '
        Me.txtAdv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.txtAdv.BackColor = System.Drawing.Color.White
        Me.txtAdv.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdv.Location = New System.Drawing.Point(560, 423)
        Me.txtAdv.Name = "txtAdv"
        Me.txtAdv.Size = New System.Drawing.Size(102, 24)
        Me.txtAdv.TabIndex = 163
        Me.txtAdv.TabStop = False
        Me.txtAdv.Text = "0.00"
        Me.txtAdv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(510, 426)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 18)
        Me.Label4.TabIndex = 162
        Me.Label4.Text = "Cash:"
        '
        'BtnQuote
        '
        Me.BtnQuote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuote.Location = New System.Drawing.Point(6, 495)
        Me.BtnQuote.Name = "BtnQuote"
        Me.BtnQuote.Size = New System.Drawing.Size(93, 51)
        Me.BtnQuote.TabIndex = 191
        Me.BtnQuote.Text = " Print Prescription"
        Me.BtnQuote.UseVisualStyleBackColor = True
        Me.BtnQuote.Visible = False
        '
        'PrnLaser
        '
        Me.PrnLaser.AutoSize = True
        Me.PrnLaser.Checked = True
        Me.PrnLaser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrnLaser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrnLaser.Location = New System.Drawing.Point(105, 496)
        Me.PrnLaser.Name = "PrnLaser"
        Me.PrnLaser.Size = New System.Drawing.Size(109, 20)
        Me.PrnLaser.TabIndex = 190
        Me.PrnLaser.TabStop = False
        Me.PrnLaser.Text = "Print A5 Laser"
        Me.PrnLaser.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.PrnLaser.UseVisualStyleBackColor = True
        '
        'chkBill
        '
        Me.chkBill.AutoSize = True
        Me.chkBill.Checked = True
        Me.chkBill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBill.Location = New System.Drawing.Point(105, 522)
        Me.chkBill.Name = "chkBill"
        Me.chkBill.Size = New System.Drawing.Size(94, 20)
        Me.chkBill.TabIndex = 176
        Me.chkBill.TabStop = False
        Me.chkBill.Text = "Single Print"
        Me.chkBill.UseVisualStyleBackColor = True
        Me.chkBill.Visible = False
        '
        'cusAdd
        '
        Me.cusAdd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cusAdd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cusAdd.BackColor = System.Drawing.Color.White
        Me.cusAdd.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cusAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cusAdd.Location = New System.Drawing.Point(125, 161)
        Me.cusAdd.Name = "cusAdd"
        Me.cusAdd.Size = New System.Drawing.Size(341, 26)
        Me.cusAdd.TabIndex = 198
        '
        'cbodr
        '
        Me.cbodr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbodr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbodr.BackColor = System.Drawing.Color.White
        Me.cbodr.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbodr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbodr.Location = New System.Drawing.Point(125, 189)
        Me.cbodr.Name = "cbodr"
        Me.cbodr.Size = New System.Drawing.Size(341, 26)
        Me.cbodr.TabIndex = 199
        '
        'customer1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(744, 548)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "customer1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Billing "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GrpHistory.ResumeLayout(False)
        CType(Me.GrdHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEdit.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
