<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrBooking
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrBooking))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chk10Days = New System.Windows.Forms.CheckBox()
        Me.chkToken = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.chkDate = New System.Windows.Forms.CheckBox()
        Me.customer_id = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CusID = New System.Windows.Forms.TextBox()
        Me.CusName = New System.Windows.Forms.TextBox()
        Me.txtTocken = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkblank = New System.Windows.Forms.CheckBox()
        Me.lblRegNo = New System.Windows.Forms.Label()
        Me.lblDept = New System.Windows.Forms.Label()
        Me.lblDegree = New System.Windows.Forms.Label()
        Me.Bcc1 = New Spire.Barcode.Forms.BarCodeControl()
        Me.btnToken = New System.Windows.Forms.Button()
        Me.txtfee = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.LblRoom = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblFeeStatus = New System.Windows.Forms.Label()
        Me.chkStatus = New System.Windows.Forms.CheckBox()
        Me.BtnQuote = New System.Windows.Forms.Button()
        Me.chkMonth = New System.Windows.Forms.CheckBox()
        Me.dtpMonth = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblBookingID = New System.Windows.Forms.Label()
        Me.lblDID = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtVDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBook = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblVdays = New System.Windows.Forms.Label()
        Me.lblVtime = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CboDr = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnBilling = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.Token = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fees = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chk10Days)
        Me.Panel1.Controls.Add(Me.chkToken)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtTel)
        Me.Panel1.Controls.Add(Me.chkDate)
        Me.Panel1.Controls.Add(Me.customer_id)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.CusID)
        Me.Panel1.Controls.Add(Me.CusName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(454, 120)
        Me.Panel1.TabIndex = 0
        '
        'chk10Days
        '
        Me.chk10Days.AutoSize = True
        Me.chk10Days.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk10Days.Location = New System.Drawing.Point(252, 12)
        Me.chk10Days.Name = "chk10Days"
        Me.chk10Days.Size = New System.Drawing.Size(107, 17)
        Me.chk10Days.TabIndex = 326
        Me.chk10Days.TabStop = False
        Me.chk10Days.Text = "Show 10 Days"
        Me.chk10Days.UseVisualStyleBackColor = True
        '
        'chkToken
        '
        Me.chkToken.AutoSize = True
        Me.chkToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkToken.Location = New System.Drawing.Point(115, 4)
        Me.chkToken.Name = "chkToken"
        Me.chkToken.Size = New System.Drawing.Size(113, 17)
        Me.chkToken.TabIndex = 325
        Me.chkToken.TabStop = False
        Me.chkToken.Text = "Change Patient"
        Me.chkToken.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(54, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 20)
        Me.Label6.TabIndex = 324
        Me.Label6.Text = "Phone:"
        '
        'txtTel
        '
        Me.txtTel.BackColor = System.Drawing.Color.White
        Me.txtTel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTel.Location = New System.Drawing.Point(115, 89)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.ReadOnly = True
        Me.txtTel.Size = New System.Drawing.Size(333, 26)
        Me.txtTel.TabIndex = 3
        '
        'chkDate
        '
        Me.chkDate.AutoSize = True
        Me.chkDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDate.Location = New System.Drawing.Point(252, 34)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(171, 17)
        Me.chkDate.TabIndex = 7
        Me.chkDate.TabStop = False
        Me.chkDate.Text = "Show Selected Date Only"
        Me.chkDate.UseVisualStyleBackColor = True
        '
        'customer_id
        '
        Me.customer_id.AutoSize = True
        Me.customer_id.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.customer_id.Location = New System.Drawing.Point(9, 28)
        Me.customer_id.Name = "customer_id"
        Me.customer_id.Size = New System.Drawing.Size(100, 20)
        Me.customer_id.TabIndex = 5
        Me.customer_id.Text = "Customer Id:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(54, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Name:"
        '
        'CusID
        '
        Me.CusID.BackColor = System.Drawing.Color.White
        Me.CusID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusID.Location = New System.Drawing.Point(115, 25)
        Me.CusID.Name = "CusID"
        Me.CusID.Size = New System.Drawing.Size(115, 26)
        Me.CusID.TabIndex = 1
        Me.CusID.TabStop = False
        '
        'CusName
        '
        Me.CusName.BackColor = System.Drawing.Color.White
        Me.CusName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CusName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusName.Location = New System.Drawing.Point(115, 57)
        Me.CusName.Name = "CusName"
        Me.CusName.ReadOnly = True
        Me.CusName.Size = New System.Drawing.Size(333, 26)
        Me.CusName.TabIndex = 1
        '
        'txtTocken
        '
        Me.txtTocken.BackColor = System.Drawing.Color.White
        Me.txtTocken.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTocken.ForeColor = System.Drawing.Color.Red
        Me.txtTocken.Location = New System.Drawing.Point(14, 249)
        Me.txtTocken.Name = "txtTocken"
        Me.txtTocken.ReadOnly = True
        Me.txtTocken.Size = New System.Drawing.Size(77, 47)
        Me.txtTocken.TabIndex = 10
        Me.txtTocken.TabStop = False
        Me.txtTocken.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkblank)
        Me.Panel2.Controls.Add(Me.lblRegNo)
        Me.Panel2.Controls.Add(Me.lblDept)
        Me.Panel2.Controls.Add(Me.lblDegree)
        Me.Panel2.Controls.Add(Me.Bcc1)
        Me.Panel2.Controls.Add(Me.btnToken)
        Me.Panel2.Controls.Add(Me.txtfee)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.lblInterval)
        Me.Panel2.Controls.Add(Me.LblRoom)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.lblFeeStatus)
        Me.Panel2.Controls.Add(Me.chkStatus)
        Me.Panel2.Controls.Add(Me.txtTocken)
        Me.Panel2.Controls.Add(Me.BtnQuote)
        Me.Panel2.Controls.Add(Me.chkMonth)
        Me.Panel2.Controls.Add(Me.dtpMonth)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.lblBookingID)
        Me.Panel2.Controls.Add(Me.lblDID)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.dtVDate)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnBook)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.lblVdays)
        Me.Panel2.Controls.Add(Me.lblVtime)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.CboDr)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 120)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(454, 426)
        Me.Panel2.TabIndex = 1
        '
        'chkblank
        '
        Me.chkblank.AutoSize = True
        Me.chkblank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkblank.Location = New System.Drawing.Point(7, 383)
        Me.chkblank.Name = "chkblank"
        Me.chkblank.Size = New System.Drawing.Size(111, 17)
        Me.chkblank.TabIndex = 343
        Me.chkblank.TabStop = False
        Me.chkblank.Text = "Blank Prescription"
        Me.chkblank.UseVisualStyleBackColor = True
        '
        'lblRegNo
        '
        Me.lblRegNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegNo.Location = New System.Drawing.Point(212, 228)
        Me.lblRegNo.Name = "lblRegNo"
        Me.lblRegNo.Size = New System.Drawing.Size(102, 20)
        Me.lblRegNo.TabIndex = 342
        Me.lblRegNo.Visible = False
        '
        'lblDept
        '
        Me.lblDept.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDept.Location = New System.Drawing.Point(306, 229)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Size = New System.Drawing.Size(102, 20)
        Me.lblDept.TabIndex = 341
        Me.lblDept.Visible = False
        '
        'lblDegree
        '
        Me.lblDegree.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDegree.Location = New System.Drawing.Point(306, 210)
        Me.lblDegree.Name = "lblDegree"
        Me.lblDegree.Size = New System.Drawing.Size(102, 20)
        Me.lblDegree.TabIndex = 340
        Me.lblDegree.Visible = False
        '
        'Bcc1
        '
        Me.Bcc1.BarHeight = 10.0!
        Me.Bcc1.BorderColor = System.Drawing.Color.White
        Me.Bcc1.BorderWidth = 1.0!
        Me.Bcc1.Data = "0"
        Me.Bcc1.Data2D = "0"
        Me.Bcc1.DpiX = 200.0!
        Me.Bcc1.DpiY = 200.0!
        Me.Bcc1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.ImageHeight = 50.0!
        Me.Bcc1.ImageWidth = 120.0!
        Me.Bcc1.Location = New System.Drawing.Point(68, 81)
        Me.Bcc1.Name = "Bcc1"
        Me.Bcc1.Rotate = 0.0!
        Me.Bcc1.ShowText = False
        Me.Bcc1.Size = New System.Drawing.Size(291, 94)
        Me.Bcc1.SupSpace = 4.0!
        Me.Bcc1.TabIndex = 339
        Me.Bcc1.TextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.TopText = "BarCode"
        Me.Bcc1.TopTextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.UseChecksum = Spire.Barcode.CheckSumMode.ForceEnable
        Me.Bcc1.Visible = False
        Me.Bcc1.WideNarrowRatio = 3.0!
        Me.Bcc1.XYRatio = 0.0!
        Me.Bcc1.Y = 2.0!
        '
        'btnToken
        '
        Me.btnToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnToken.Location = New System.Drawing.Point(6, 396)
        Me.btnToken.Name = "btnToken"
        Me.btnToken.Size = New System.Drawing.Size(108, 29)
        Me.btnToken.TabIndex = 338
        Me.btnToken.Text = "&Print Token"
        Me.btnToken.UseVisualStyleBackColor = True
        Me.btnToken.Visible = False
        '
        'txtfee
        '
        Me.txtfee.BackColor = System.Drawing.Color.White
        Me.txtfee.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtfee.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfee.Location = New System.Drawing.Point(115, 204)
        Me.txtfee.Name = "txtfee"
        Me.txtfee.ReadOnly = True
        Me.txtfee.Size = New System.Drawing.Size(84, 26)
        Me.txtfee.TabIndex = 325
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(215, 181)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(183, 20)
        Me.Label11.TabIndex = 337
        Me.Label11.Text = "Free Consultation Days :"
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.BackColor = System.Drawing.Color.SpringGreen
        Me.lblInterval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInterval.Location = New System.Drawing.Point(400, 180)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(21, 22)
        Me.lblInterval.TabIndex = 336
        Me.lblInterval.Text = "0"
        '
        'LblRoom
        '
        Me.LblRoom.BackColor = System.Drawing.Color.White
        Me.LblRoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRoom.Location = New System.Drawing.Point(115, 178)
        Me.LblRoom.Name = "LblRoom"
        Me.LblRoom.Size = New System.Drawing.Size(83, 23)
        Me.LblRoom.TabIndex = 335
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(55, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 20)
        Me.Label9.TabIndex = 334
        Me.Label9.Text = "Room :"
        '
        'lblFeeStatus
        '
        Me.lblFeeStatus.AutoSize = True
        Me.lblFeeStatus.BackColor = System.Drawing.Color.SpringGreen
        Me.lblFeeStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFeeStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeeStatus.Location = New System.Drawing.Point(204, 205)
        Me.lblFeeStatus.Name = "lblFeeStatus"
        Me.lblFeeStatus.Size = New System.Drawing.Size(2, 22)
        Me.lblFeeStatus.TabIndex = 333
        '
        'chkStatus
        '
        Me.chkStatus.AutoSize = True
        Me.chkStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatus.Location = New System.Drawing.Point(115, 236)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(75, 20)
        Me.chkStatus.TabIndex = 332
        Me.chkStatus.TabStop = False
        Me.chkStatus.Text = "Visited"
        Me.chkStatus.UseVisualStyleBackColor = True
        '
        'BtnQuote
        '
        Me.BtnQuote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuote.Location = New System.Drawing.Point(6, 352)
        Me.BtnQuote.Name = "BtnQuote"
        Me.BtnQuote.Size = New System.Drawing.Size(107, 29)
        Me.BtnQuote.TabIndex = 328
        Me.BtnQuote.Text = " Print Prescription"
        Me.BtnQuote.UseVisualStyleBackColor = True
        '
        'chkMonth
        '
        Me.chkMonth.AutoSize = True
        Me.chkMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMonth.Location = New System.Drawing.Point(115, 395)
        Me.chkMonth.Name = "chkMonth"
        Me.chkMonth.Size = New System.Drawing.Size(150, 17)
        Me.chkMonth.TabIndex = 327
        Me.chkMonth.TabStop = False
        Me.chkMonth.Text = "Show Selected Month"
        Me.chkMonth.UseVisualStyleBackColor = True
        '
        'dtpMonth
        '
        Me.dtpMonth.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMonth.CustomFormat = "MMMM-yyyy"
        Me.dtpMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMonth.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMonth.Location = New System.Drawing.Point(276, 390)
        Me.dtpMonth.Name = "dtpMonth"
        Me.dtpMonth.Size = New System.Drawing.Size(147, 22)
        Me.dtpMonth.TabIndex = 326
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(54, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 20)
        Me.Label8.TabIndex = 324
        Me.Label8.Text = "Fees :"
        '
        'lblBookingID
        '
        Me.lblBookingID.AutoSize = True
        Me.lblBookingID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBookingID.Location = New System.Drawing.Point(21, 156)
        Me.lblBookingID.Name = "lblBookingID"
        Me.lblBookingID.Size = New System.Drawing.Size(0, 20)
        Me.lblBookingID.TabIndex = 322
        '
        'lblDID
        '
        Me.lblDID.AutoSize = True
        Me.lblDID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDID.Location = New System.Drawing.Point(3, 3)
        Me.lblDID.Name = "lblDID"
        Me.lblDID.Size = New System.Drawing.Size(30, 20)
        Me.lblDID.TabIndex = 321
        Me.lblDID.Text = "did"
        Me.lblDID.Visible = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(6, 313)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 29)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "INFORM SMS"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(116, 280)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(210, 20)
        Me.Label5.TabIndex = 319
        Me.Label5.Text = "Consultation Date and Time:"
        '
        'dtVDate
        '
        Me.dtVDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtVDate.CustomFormat = "dd-MMM-yyyy hh:mm tt"
        Me.dtVDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtVDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtVDate.Location = New System.Drawing.Point(115, 309)
        Me.dtVDate.Name = "dtVDate"
        Me.dtVDate.Size = New System.Drawing.Size(328, 38)
        Me.dtVDate.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "TOKEN NO"
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(120, 353)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 29)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnBook
        '
        Me.btnBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBook.Location = New System.Drawing.Point(234, 353)
        Me.btnBook.Name = "btnBook"
        Me.btnBook.Size = New System.Drawing.Size(95, 29)
        Me.btnBook.TabIndex = 5
        Me.btnBook.Text = "&Save"
        Me.btnBook.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(348, 353)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(95, 29)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblVdays
        '
        Me.lblVdays.BackColor = System.Drawing.Color.White
        Me.lblVdays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVdays.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVdays.Location = New System.Drawing.Point(115, 108)
        Me.lblVdays.Name = "lblVdays"
        Me.lblVdays.Size = New System.Drawing.Size(333, 68)
        Me.lblVdays.TabIndex = 71
        '
        'lblVtime
        '
        Me.lblVtime.BackColor = System.Drawing.Color.White
        Me.lblVtime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVtime.Location = New System.Drawing.Point(115, 35)
        Me.lblVtime.Name = "lblVtime"
        Me.lblVtime.Size = New System.Drawing.Size(333, 70)
        Me.lblVtime.TabIndex = 70
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 20)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Visiting Days:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 20)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Visiting Time:"
        '
        'CboDr
        '
        Me.CboDr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboDr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboDr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboDr.FormattingEnabled = True
        Me.CboDr.Location = New System.Drawing.Point(115, 5)
        Me.CboDr.Name = "CboDr"
        Me.CboDr.Size = New System.Drawing.Size(333, 28)
        Me.CboDr.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(44, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 20)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "Doctor: "
        '
        'btnBilling
        '
        Me.btnBilling.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBilling.Location = New System.Drawing.Point(154, 6)
        Me.btnBilling.Name = "btnBilling"
        Me.btnBilling.Size = New System.Drawing.Size(107, 29)
        Me.btnBilling.TabIndex = 338
        Me.btnBilling.Text = "Billing"
        Me.btnBilling.UseVisualStyleBackColor = True
        Me.btnBilling.Visible = False
        '
        'BtnPrint
        '
        Me.BtnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPrint.Location = New System.Drawing.Point(6, 5)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(141, 29)
        Me.BtnPrint.TabIndex = 323
        Me.BtnPrint.Text = "&Print Booking Chart"
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.DGW1)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(454, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(531, 546)
        Me.Panel3.TabIndex = 2
        '
        'DGW1
        '
        Me.DGW1.AllowUserToAddRows = False
        Me.DGW1.AllowUserToDeleteRows = False
        Me.DGW1.AllowUserToResizeColumns = False
        Me.DGW1.AllowUserToResizeRows = False
        Me.DGW1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DGW1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Token, Me.PName, Me.cTime, Me.ID, Me.BID, Me.Fees, Me.Status})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGW1.DefaultCellStyle = DataGridViewCellStyle10
        Me.DGW1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGW1.Location = New System.Drawing.Point(0, 0)
        Me.DGW1.MultiSelect = False
        Me.DGW1.Name = "DGW1"
        Me.DGW1.ReadOnly = True
        Me.DGW1.RowHeadersVisible = False
        Me.DGW1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGW1.Size = New System.Drawing.Size(531, 507)
        Me.DGW1.TabIndex = 18
        '
        'Token
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Token.DefaultCellStyle = DataGridViewCellStyle2
        Me.Token.HeaderText = "TNO"
        Me.Token.Name = "Token"
        Me.Token.ReadOnly = True
        Me.Token.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Token.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Token.Width = 40
        '
        'PName
        '
        Me.PName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PName.DefaultCellStyle = DataGridViewCellStyle3
        Me.PName.HeaderText = "Patient Name"
        Me.PName.Name = "PName"
        Me.PName.ReadOnly = True
        Me.PName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PName.Width = 200
        '
        'cTime
        '
        Me.cTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cTime.DefaultCellStyle = DataGridViewCellStyle4
        Me.cTime.HeaderText = "Consultation Time"
        Me.cTime.Name = "cTime"
        Me.cTime.ReadOnly = True
        '
        'ID
        '
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.ID.DefaultCellStyle = DataGridViewCellStyle5
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        Me.ID.Width = 70
        '
        'BID
        '
        Me.BID.HeaderText = "BID"
        Me.BID.Name = "BID"
        Me.BID.ReadOnly = True
        Me.BID.Visible = False
        '
        'Fees
        '
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fees.DefaultCellStyle = DataGridViewCellStyle6
        Me.Fees.HeaderText = "Fees"
        Me.Fees.Name = "Fees"
        Me.Fees.ReadOnly = True
        Me.Fees.Width = 60
        '
        'Status
        '
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status.DefaultCellStyle = DataGridViewCellStyle7
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Width = 50
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnBilling)
        Me.Panel4.Controls.Add(Me.lblTotal)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.BtnPrint)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 507)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(531, 39)
        Me.Panel4.TabIndex = 20
        '
        'lblTotal
        '
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(383, 5)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(103, 29)
        Me.lblTotal.TabIndex = 326
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(267, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 20)
        Me.Label7.TabIndex = 325
        Me.Label7.Text = "Total Amount :"
        '
        'PrintDocument1
        '
        '
        'PrintDocument2
        '
        '
        'PrintDocument3
        '
        '
        'frmDrBooking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCoral
        Me.ClientSize = New System.Drawing.Size(985, 546)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDrBooking"
        Me.Text = "DOCTOR BOOKING"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents customer_id As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CusID As System.Windows.Forms.TextBox
    Friend WithEvents CusName As System.Windows.Forms.TextBox
    Friend WithEvents CboDr As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTocken As System.Windows.Forms.TextBox
    Friend WithEvents lblVdays As System.Windows.Forms.Label
    Friend WithEvents lblVtime As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBook As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtVDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblDID As System.Windows.Forms.Label
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents lblBookingID As System.Windows.Forms.Label
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkMonth As System.Windows.Forms.CheckBox
    Friend WithEvents dtpMonth As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnQuote As System.Windows.Forms.Button
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblFeeStatus As System.Windows.Forms.Label
    Friend WithEvents LblRoom As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtfee As System.Windows.Forms.TextBox
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBilling As System.Windows.Forms.Button
    Friend WithEvents Token As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fees As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkToken As System.Windows.Forms.CheckBox
    Friend WithEvents chk10Days As System.Windows.Forms.CheckBox
    Friend WithEvents btnToken As System.Windows.Forms.Button
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Private WithEvents Bcc1 As Spire.Barcode.Forms.BarCodeControl
    Friend WithEvents lblDept As System.Windows.Forms.Label
    Friend WithEvents lblDegree As System.Windows.Forms.Label
    Friend WithEvents lblRegNo As System.Windows.Forms.Label
    Friend WithEvents chkblank As System.Windows.Forms.CheckBox
End Class
