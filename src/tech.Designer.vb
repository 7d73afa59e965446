Partial Class tech
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CustomLabel22 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel23 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel24 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel25 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim StripLine5 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title4 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim LineAnnotation7 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation8 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CustomLabel18 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel19 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel20 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim StripLine4 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title5 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim LineAnnotation9 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation10 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation11 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation12 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation13 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation14 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CustomLabel26 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel27 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel21 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel17 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim StripLine3 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(tech))
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtSid = New System.Windows.Forms.TextBox()
        Me.Bcc1 = New Spire.Barcode.Forms.BarCodeControl()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.LabelStats = New System.Windows.Forms.Label()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TestName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nextc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Unit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Range = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnUp = New System.Windows.Forms.Button()
        Me.BtnDown = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.BtnPre = New System.Windows.Forms.Button()
        Me.BtnCalc = New System.Windows.Forms.Button()
        Me.btnOther = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ListBox()
        Me.ChkHead = New System.Windows.Forms.CheckBox()
        Me.BtnCBC = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PrnEnvelop = New System.Windows.Forms.Button()
        Me.chkPrinter = New System.Windows.Forms.CheckBox()
        Me.btnSmsLink = New System.Windows.Forms.Button()
        Me.BtnOnline = New System.Windows.Forms.Button()
        Me.btnDrEmail = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BtnApprove = New System.Windows.Forms.Button()
        Me.BtnSms = New System.Windows.Forms.Button()
        Me.BtnUpload = New System.Windows.Forms.Button()
        Me.BtnEmail = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.lblPages = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.StatusPanel = New System.Windows.Forms.Panel()
        Me.stsPDF = New System.Windows.Forms.Label()
        Me.LblUpload = New System.Windows.Forms.Label()
        Me.stsEmail = New System.Windows.Forms.Label()
        Me.ProcessTimer = New System.Windows.Forms.Timer(Me.components)
        Me.LstHistory = New System.Windows.Forms.ListBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.PLT = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.RBC = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.WBC = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.BilledDate = New System.Windows.Forms.DateTimePicker()
        Me.RepDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.ShowHeader = New System.Windows.Forms.CheckBox()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.StatusPanel.SuspendLayout()
        CType(Me.PLT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RBC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WBC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(-2, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 18)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = " SID:"
        '
        'TxtSid
        '
        Me.TxtSid.BackColor = System.Drawing.Color.White
        Me.TxtSid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSid.Location = New System.Drawing.Point(43, 33)
        Me.TxtSid.Name = "TxtSid"
        Me.TxtSid.Size = New System.Drawing.Size(81, 26)
        Me.TxtSid.TabIndex = 3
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
        Me.Bcc1.Location = New System.Drawing.Point(297, 327)
        Me.Bcc1.Name = "Bcc1"
        Me.Bcc1.Rotate = 0.0!
        Me.Bcc1.ShowTextOnBottom = True
        Me.Bcc1.Size = New System.Drawing.Size(291, 144)
        Me.Bcc1.SupSpace = 4.0!
        Me.Bcc1.TabIndex = 52
        Me.Bcc1.TextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.TopText = "BarCode"
        Me.Bcc1.TopTextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.UseChecksum = CType(1, Spire.Barcode.CheckSumMode)
        Me.Bcc1.Visible = False
        Me.Bcc1.WideNarrowRatio = 3.0!
        Me.Bcc1.XYRatio = 0.0!
        Me.Bcc1.Y = 2.0!
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Orange
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(295, 512)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(475, 29)
        Me.lblStatus.TabIndex = 54
        Me.lblStatus.Text = "Processing Request Please wait......."
        Me.lblStatus.Visible = False
        '
        'LabelStats
        '
        Me.LabelStats.AutoSize = True
        Me.LabelStats.BackColor = System.Drawing.Color.Lavender
        Me.LabelStats.Font = New System.Drawing.Font("Agency FB", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStats.Location = New System.Drawing.Point(1162, 30)
        Me.LabelStats.Name = "LabelStats"
        Me.LabelStats.Size = New System.Drawing.Size(47, 24)
        Me.LabelStats.TabIndex = 57
        Me.LabelStats.Text = "Status"
        Me.LabelStats.Visible = False
        '
        'DGW1
        '
        Me.DGW1.AllowUserToResizeColumns = False
        Me.DGW1.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGW1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGW1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGW1.ColumnHeadersHeight = 35
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.TestName, Me.Value, Me.Nextc, Me.Unit, Me.Range, Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGW1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGW1.GridColor = System.Drawing.SystemColors.Desktop
        Me.DGW1.Location = New System.Drawing.Point(2, 70)
        Me.DGW1.Name = "DGW1"
        Me.DGW1.RowHeadersVisible = False
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DGW1.Size = New System.Drawing.Size(1233, 495)
        Me.DGW1.TabIndex = 58
        '
        'ID
        '
        Me.ID.FillWeight = 25.77873!
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ID.Visible = False
        Me.ID.Width = 40
        '
        'TestName
        '
        Me.TestName.FillWeight = 170.4113!
        Me.TestName.HeaderText = "Test Name"
        Me.TestName.Name = "TestName"
        Me.TestName.ReadOnly = True
        Me.TestName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TestName.Width = 280
        '
        'Value
        '
        Me.Value.FillWeight = 49.62192!
        Me.Value.HeaderText = "Value"
        Me.Value.Name = "Value"
        Me.Value.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Value.Width = 150
        '
        'Nextc
        '
        Me.Nextc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Nextc.FillWeight = 83.38593!
        Me.Nextc.HeaderText = "Action"
        Me.Nextc.Name = "Nextc"
        Me.Nextc.ReadOnly = True
        Me.Nextc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nextc.Width = 120
        '
        'Unit
        '
        Me.Unit.FillWeight = 66.02425!
        Me.Unit.HeaderText = "Unit"
        Me.Unit.Name = "Unit"
        Me.Unit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Unit.Width = 110
        '
        'Range
        '
        Me.Range.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Range.FillWeight = 204.7779!
        Me.Range.HeaderText = "Reference Ranges"
        Me.Range.Name = "Range"
        Me.Range.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        Me.Column1.HeaderText = "Section"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.HeaderText = "method"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'Column3
        '
        Me.Column3.HeaderText = "Comments"
        Me.Column3.Name = "Column3"
        Me.Column3.Visible = False
        '
        'Column4
        '
        Me.Column4.HeaderText = "TestID"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        '
        'BtnUp
        '
        Me.BtnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnUp.Location = New System.Drawing.Point(208, 31)
        Me.BtnUp.Name = "BtnUp"
        Me.BtnUp.Size = New System.Drawing.Size(84, 30)
        Me.BtnUp.TabIndex = 59
        Me.BtnUp.Text = "Move Up"
        Me.BtnUp.UseVisualStyleBackColor = True
        '
        'BtnDown
        '
        Me.BtnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDown.Location = New System.Drawing.Point(295, 31)
        Me.BtnDown.Name = "BtnDown"
        Me.BtnDown.Size = New System.Drawing.Size(87, 30)
        Me.BtnDown.TabIndex = 60
        Me.BtnDown.Text = "Move Down"
        Me.BtnDown.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.BtnSave)
        Me.GroupBox1.Location = New System.Drawing.Point(532, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(301, 45)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(183, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(109, 31)
        Me.Button1.TabIndex = 70
        Me.Button1.Text = "SMS RESULT"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(88, 12)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(92, 31)
        Me.btnPrint.TabIndex = 58
        Me.btnPrint.Text = "VIEW REPORT"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(9, 12)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(77, 31)
        Me.BtnSave.TabIndex = 57
        Me.BtnSave.Text = " SAVE"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(839, 30)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 31)
        Me.btnExit.TabIndex = 59
        Me.btnExit.Text = " E&XIT"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'BtnNext
        '
        Me.BtnNext.Font = New System.Drawing.Font("Impact", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNext.Location = New System.Drawing.Point(167, 31)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(36, 30)
        Me.BtnNext.TabIndex = 64
        Me.BtnNext.Text = ">"
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'BtnPre
        '
        Me.BtnPre.Font = New System.Drawing.Font("Impact", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPre.Location = New System.Drawing.Point(129, 31)
        Me.BtnPre.Name = "BtnPre"
        Me.BtnPre.Size = New System.Drawing.Size(36, 30)
        Me.BtnPre.TabIndex = 63
        Me.BtnPre.Text = "<"
        Me.BtnPre.UseVisualStyleBackColor = True
        '
        'BtnCalc
        '
        Me.BtnCalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCalc.Location = New System.Drawing.Point(447, 31)
        Me.BtnCalc.Name = "BtnCalc"
        Me.BtnCalc.Size = New System.Drawing.Size(75, 30)
        Me.BtnCalc.TabIndex = 65
        Me.BtnCalc.Text = "Auto &Calc"
        Me.BtnCalc.UseVisualStyleBackColor = True
        '
        'btnOther
        '
        Me.btnOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOther.Location = New System.Drawing.Point(907, 30)
        Me.btnOther.Name = "btnOther"
        Me.btnOther.Size = New System.Drawing.Size(103, 30)
        Me.btnOther.TabIndex = 66
        Me.btnOther.Text = "Other Reports"
        Me.btnOther.UseVisualStyleBackColor = True
        Me.btnOther.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.HorizontalScrollbar = True
        Me.ComboBox1.ItemHeight = 16
        Me.ComboBox1.Location = New System.Drawing.Point(133, 86)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(170, 116)
        Me.ComboBox1.TabIndex = 67
        Me.ComboBox1.Visible = False
        '
        'ChkHead
        '
        Me.ChkHead.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkHead.AutoSize = True
        Me.ChkHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkHead.Location = New System.Drawing.Point(1012, 33)
        Me.ChkHead.Name = "ChkHead"
        Me.ChkHead.Size = New System.Drawing.Size(127, 26)
        Me.ChkHead.TabIndex = 68
        Me.ChkHead.Text = "Hide Group Name"
        Me.ChkHead.UseVisualStyleBackColor = True
        Me.ChkHead.Visible = False
        '
        'BtnCBC
        '
        Me.BtnCBC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCBC.Location = New System.Drawing.Point(385, 31)
        Me.BtnCBC.Name = "BtnCBC"
        Me.BtnCBC.Size = New System.Drawing.Size(56, 30)
        Me.BtnCBC.TabIndex = 69
        Me.BtnCBC.Text = "CBC"
        Me.BtnCBC.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PrintPreviewControl1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(532, 161)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(695, 348)
        Me.Panel1.TabIndex = 177
        Me.Panel1.Visible = False
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(475, 348)
        Me.PrintPreviewControl1.TabIndex = 70
        Me.PrintPreviewControl1.Zoom = 1.0R
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PrnEnvelop)
        Me.Panel2.Controls.Add(Me.chkPrinter)
        Me.Panel2.Controls.Add(Me.btnSmsLink)
        Me.Panel2.Controls.Add(Me.BtnOnline)
        Me.Panel2.Controls.Add(Me.btnDrEmail)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.BtnApprove)
        Me.Panel2.Controls.Add(Me.BtnSms)
        Me.Panel2.Controls.Add(Me.BtnUpload)
        Me.Panel2.Controls.Add(Me.BtnEmail)
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Panel2.Controls.Add(Me.lblPages)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(475, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(220, 348)
        Me.Panel2.TabIndex = 76
        '
        'PrnEnvelop
        '
        Me.PrnEnvelop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrnEnvelop.Location = New System.Drawing.Point(7, 214)
        Me.PrnEnvelop.Name = "PrnEnvelop"
        Me.PrnEnvelop.Size = New System.Drawing.Size(202, 32)
        Me.PrnEnvelop.TabIndex = 320
        Me.PrnEnvelop.Text = "Print Envelop"
        Me.PrnEnvelop.UseVisualStyleBackColor = True
        '
        'chkPrinter
        '
        Me.chkPrinter.AutoSize = True
        Me.chkPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrinter.Location = New System.Drawing.Point(118, 7)
        Me.chkPrinter.Name = "chkPrinter"
        Me.chkPrinter.Size = New System.Drawing.Size(103, 17)
        Me.chkPrinter.TabIndex = 318
        Me.chkPrinter.TabStop = False
        Me.chkPrinter.Text = "Select Printer"
        Me.chkPrinter.UseVisualStyleBackColor = True
        '
        'btnSmsLink
        '
        Me.btnSmsLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSmsLink.Location = New System.Drawing.Point(7, 327)
        Me.btnSmsLink.Name = "btnSmsLink"
        Me.btnSmsLink.Size = New System.Drawing.Size(202, 32)
        Me.btnSmsLink.TabIndex = 103
        Me.btnSmsLink.Text = "SMS WITH LINK"
        Me.btnSmsLink.UseVisualStyleBackColor = True
        Me.btnSmsLink.Visible = False
        '
        'BtnOnline
        '
        Me.BtnOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOnline.Location = New System.Drawing.Point(7, 292)
        Me.BtnOnline.Name = "BtnOnline"
        Me.BtnOnline.Size = New System.Drawing.Size(202, 31)
        Me.BtnOnline.TabIndex = 102
        Me.BtnOnline.Text = "View Online Report"
        Me.BtnOnline.UseVisualStyleBackColor = True
        Me.BtnOnline.Visible = False
        '
        'btnDrEmail
        '
        Me.btnDrEmail.BackColor = System.Drawing.Color.Lavender
        Me.btnDrEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrEmail.Location = New System.Drawing.Point(7, 140)
        Me.btnDrEmail.Name = "btnDrEmail"
        Me.btnDrEmail.Size = New System.Drawing.Size(202, 32)
        Me.btnDrEmail.TabIndex = 99
        Me.btnDrEmail.Text = "Email To Referrer"
        Me.btnDrEmail.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(110, 66)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 31)
        Me.Button2.TabIndex = 82
        Me.Button2.Text = "Print This Page"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BtnApprove
        '
        Me.BtnApprove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnApprove.Location = New System.Drawing.Point(7, 30)
        Me.BtnApprove.Name = "BtnApprove"
        Me.BtnApprove.Size = New System.Drawing.Size(98, 31)
        Me.BtnApprove.TabIndex = 81
        Me.BtnApprove.Text = "Approve"
        Me.BtnApprove.UseVisualStyleBackColor = True
        '
        'BtnSms
        '
        Me.BtnSms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSms.Location = New System.Drawing.Point(7, 178)
        Me.BtnSms.Name = "BtnSms"
        Me.BtnSms.Size = New System.Drawing.Size(202, 32)
        Me.BtnSms.TabIndex = 80
        Me.BtnSms.Text = "Inform by SMS"
        Me.BtnSms.UseVisualStyleBackColor = True
        '
        'BtnUpload
        '
        Me.BtnUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnUpload.Location = New System.Drawing.Point(7, 257)
        Me.BtnUpload.Name = "BtnUpload"
        Me.BtnUpload.Size = New System.Drawing.Size(202, 31)
        Me.BtnUpload.TabIndex = 79
        Me.BtnUpload.Text = "UPLOAD TO WEB"
        Me.BtnUpload.UseVisualStyleBackColor = True
        Me.BtnUpload.Visible = False
        '
        'BtnEmail
        '
        Me.BtnEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEmail.Location = New System.Drawing.Point(7, 104)
        Me.BtnEmail.Name = "BtnEmail"
        Me.BtnEmail.Size = New System.Drawing.Size(98, 31)
        Me.BtnEmail.TabIndex = 78
        Me.BtnEmail.Text = "&Email"
        Me.BtnEmail.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(110, 104)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(100, 31)
        Me.Button7.TabIndex = 77
        Me.Button7.Text = "ExportPDF"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'lblPages
        '
        Me.lblPages.AutoSize = True
        Me.lblPages.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPages.Location = New System.Drawing.Point(4, 7)
        Me.lblPages.Name = "lblPages"
        Me.lblPages.Size = New System.Drawing.Size(48, 16)
        Me.lblPages.TabIndex = 76
        Me.lblPages.Text = "Pages"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(7, 366)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(201, 31)
        Me.Button6.TabIndex = 75
        Me.Button6.Text = "Close"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Impact", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(7, 66)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(44, 31)
        Me.Button4.TabIndex = 73
        Me.Button4.Text = "<"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(109, 30)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 31)
        Me.Button3.TabIndex = 72
        Me.Button3.Text = "PRINT"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Impact", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(60, 66)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(44, 31)
        Me.Button5.TabIndex = 74
        Me.Button5.Text = ">"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowCurrentPage = True
        Me.PrintDialog1.AllowPrintToFile = False
        Me.PrintDialog1.AllowSelection = True
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'StatusPanel
        '
        Me.StatusPanel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.StatusPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusPanel.Controls.Add(Me.stsPDF)
        Me.StatusPanel.Controls.Add(Me.LblUpload)
        Me.StatusPanel.Controls.Add(Me.stsEmail)
        Me.StatusPanel.Location = New System.Drawing.Point(214, 181)
        Me.StatusPanel.Name = "StatusPanel"
        Me.StatusPanel.Size = New System.Drawing.Size(689, 140)
        Me.StatusPanel.TabIndex = 82
        Me.StatusPanel.Visible = False
        '
        'stsPDF
        '
        Me.stsPDF.AutoSize = True
        Me.stsPDF.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsPDF.ForeColor = System.Drawing.Color.Red
        Me.stsPDF.Location = New System.Drawing.Point(128, 50)
        Me.stsPDF.Name = "stsPDF"
        Me.stsPDF.Size = New System.Drawing.Size(481, 37)
        Me.stsPDF.TabIndex = 3
        Me.stsPDF.Text = "Uploading Data.... Please Wait..."
        Me.stsPDF.Visible = False
        '
        'LblUpload
        '
        Me.LblUpload.AutoSize = True
        Me.LblUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUpload.ForeColor = System.Drawing.Color.Red
        Me.LblUpload.Location = New System.Drawing.Point(139, 19)
        Me.LblUpload.Name = "LblUpload"
        Me.LblUpload.Size = New System.Drawing.Size(408, 31)
        Me.LblUpload.TabIndex = 2
        Me.LblUpload.Text = "Uploading Data.... Please Wait..."
        Me.LblUpload.Visible = False
        '
        'stsEmail
        '
        Me.stsEmail.AutoSize = True
        Me.stsEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsEmail.ForeColor = System.Drawing.Color.Red
        Me.stsEmail.Location = New System.Drawing.Point(100, 50)
        Me.stsEmail.Name = "stsEmail"
        Me.stsEmail.Size = New System.Drawing.Size(474, 37)
        Me.stsEmail.TabIndex = 0
        Me.stsEmail.Text = "Sending Email..... Please Wait..."
        '
        'ProcessTimer
        '
        Me.ProcessTimer.Interval = 1000
        '
        'LstHistory
        '
        Me.LstHistory.BackColor = System.Drawing.Color.Black
        Me.LstHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstHistory.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.LstHistory.FormattingEnabled = True
        Me.LstHistory.ItemHeight = 16
        Me.LstHistory.Location = New System.Drawing.Point(12, 199)
        Me.LstHistory.Name = "LstHistory"
        Me.LstHistory.Size = New System.Drawing.Size(279, 82)
        Me.LstHistory.TabIndex = 181
        Me.LstHistory.Visible = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.LightCyan
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblName.Location = New System.Drawing.Point(125, 2)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(162, 26)
        Me.lblName.TabIndex = 185
        Me.lblName.Text = "Customer Name"
        '
        'btnHistory
        '
        Me.btnHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHistory.ForeColor = System.Drawing.Color.Red
        Me.btnHistory.Location = New System.Drawing.Point(1, 2)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(123, 26)
        Me.btnHistory.TabIndex = 187
        Me.btnHistory.Text = "Patient Review"
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'PLT
        '
        LineAnnotation7.Height = 62.0R
        LineAnnotation7.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation7.Name = "LineAnnotation1"
        LineAnnotation7.Width = 0.0R
        LineAnnotation7.X = 50.0R
        LineAnnotation7.Y = 18.0R
        LineAnnotation8.Height = 62.0R
        LineAnnotation8.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation8.Name = "LineAnnotation2"
        LineAnnotation8.Width = 0.0R
        LineAnnotation8.X = 22.0R
        LineAnnotation8.Y = 18.0R
        Me.PLT.Annotations.Add(LineAnnotation7)
        Me.PLT.Annotations.Add(LineAnnotation8)
        ChartArea5.AxisX.Crossing = -1.7976931348623157E+308R
        CustomLabel22.ForeColor = System.Drawing.Color.Black
        CustomLabel22.Text = "0"
        CustomLabel22.ToPosition = 1.0R
        CustomLabel23.ForeColor = System.Drawing.Color.Black
        CustomLabel23.FromPosition = 15.0R
        CustomLabel23.Text = "10"
        CustomLabel23.ToPosition = 50.0R
        CustomLabel24.FromPosition = 55.0R
        CustomLabel24.Text = "20"
        CustomLabel24.ToPosition = 75.0R
        CustomLabel25.FromPosition = 90.0R
        CustomLabel25.Text = "30 fL"
        CustomLabel25.ToPosition = 115.0R
        ChartArea5.AxisX.CustomLabels.Add(CustomLabel22)
        ChartArea5.AxisX.CustomLabels.Add(CustomLabel23)
        ChartArea5.AxisX.CustomLabels.Add(CustomLabel24)
        ChartArea5.AxisX.CustomLabels.Add(CustomLabel25)
        ChartArea5.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea5.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisX.IsLabelAutoFit = False
        ChartArea5.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea5.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea5.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea5.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea5.AxisX.MajorGrid.Enabled = False
        ChartArea5.AxisX.MajorTickMark.Interval = 32.0R
        ChartArea5.AxisX.MajorTickMark.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea5.AxisX.MajorTickMark.Size = 4.0!
        ChartArea5.AxisX.Maximum = 128.0R
        ChartArea5.AxisX.Minimum = 0.0R
        ChartArea5.AxisX.ScaleView.SizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisX.StripLines.Add(StripLine5)
        ChartArea5.AxisX.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated90
        ChartArea5.AxisX.TitleAlignment = System.Drawing.StringAlignment.Near
        ChartArea5.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea5.AxisY.LabelStyle.Enabled = False
        ChartArea5.AxisY.MajorGrid.Enabled = False
        ChartArea5.AxisY.MajorTickMark.Enabled = False
        ChartArea5.AxisY.MaximumAutoSize = 100.0!
        ChartArea5.AxisY.Minimum = 0.0R
        ChartArea5.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea5.Name = "ChartArea1"
        Me.PLT.ChartAreas.Add(ChartArea5)
        Me.PLT.Location = New System.Drawing.Point(12, 420)
        Me.PLT.Name = "PLT"
        Me.PLT.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.PLT.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Green, System.Drawing.Color.Black}
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
        Series4.Name = "WBC"
        Me.PLT.Series.Add(Series4)
        Me.PLT.Size = New System.Drawing.Size(206, 124)
        Me.PLT.TabIndex = 191
        Me.PLT.Text = "PLT"
        Title4.Alignment = System.Drawing.ContentAlignment.TopLeft
        Title4.Name = "PLT"
        Title4.Text = "PLT"
        Me.PLT.Titles.Add(Title4)
        Me.PLT.Visible = False
        '
        'RBC
        '
        LineAnnotation9.Height = 62.0R
        LineAnnotation9.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation9.Name = "LineAnnotation1"
        LineAnnotation9.Width = 0.0R
        LineAnnotation9.X = 22.0R
        LineAnnotation9.Y = 18.0R
        LineAnnotation10.Height = 62.0R
        LineAnnotation10.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation10.Name = "LineAnnotation2"
        LineAnnotation10.Width = 0.0R
        LineAnnotation10.X = 30.0R
        LineAnnotation10.Y = 18.0R
        Me.RBC.Annotations.Add(LineAnnotation9)
        Me.RBC.Annotations.Add(LineAnnotation10)
        ChartArea4.AxisX.Crossing = -1.7976931348623157E+308R
        CustomLabel18.ForeColor = System.Drawing.Color.Black
        CustomLabel18.Text = "0"
        CustomLabel18.ToPosition = 1.0R
        CustomLabel19.ForeColor = System.Drawing.Color.Black
        CustomLabel19.FromPosition = 40.0R
        CustomLabel19.Text = "100"
        CustomLabel19.ToPosition = 60.0R
        CustomLabel20.ForeColor = System.Drawing.Color.Black
        CustomLabel20.FromPosition = 90.0R
        CustomLabel20.Text = "200 fL"
        CustomLabel20.ToPosition = 120.0R
        ChartArea4.AxisX.CustomLabels.Add(CustomLabel18)
        ChartArea4.AxisX.CustomLabels.Add(CustomLabel19)
        ChartArea4.AxisX.CustomLabels.Add(CustomLabel20)
        ChartArea4.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea4.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisX.IsLabelAutoFit = False
        ChartArea4.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea4.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea4.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea4.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea4.AxisX.LogarithmBase = 8.0R
        ChartArea4.AxisX.MajorGrid.Enabled = False
        ChartArea4.AxisX.MajorTickMark.Interval = 25.0R
        ChartArea4.AxisX.MajorTickMark.Size = 4.0!
        ChartArea4.AxisX.Maximum = 128.0R
        ChartArea4.AxisX.Minimum = 0.0R
        ChartArea4.AxisX.StripLines.Add(StripLine4)
        ChartArea4.AxisX.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated90
        ChartArea4.AxisX.TitleAlignment = System.Drawing.StringAlignment.Near
        ChartArea4.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea4.AxisY.LabelStyle.Enabled = False
        ChartArea4.AxisY.MajorGrid.Enabled = False
        ChartArea4.AxisY.MajorTickMark.Enabled = False
        ChartArea4.AxisY.Minimum = 0.0R
        ChartArea4.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea4.Name = "ChartArea1"
        Me.RBC.ChartAreas.Add(ChartArea4)
        Me.RBC.Location = New System.Drawing.Point(85, 367)
        Me.RBC.Name = "RBC"
        Me.RBC.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.RBC.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Red, System.Drawing.Color.Black}
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
        Series5.Name = "WBC"
        Me.RBC.Series.Add(Series5)
        Me.RBC.Size = New System.Drawing.Size(206, 124)
        Me.RBC.TabIndex = 190
        Me.RBC.Text = "RBC"
        Title5.Alignment = System.Drawing.ContentAlignment.TopLeft
        Title5.Name = "RBC"
        Title5.Text = "RBC"
        Me.RBC.Titles.Add(Title5)
        Me.RBC.Visible = False
        '
        'WBC
        '
        LineAnnotation11.Height = 62.0R
        LineAnnotation11.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation11.Name = "LineAnnotation1"
        LineAnnotation11.Width = 0.0R
        LineAnnotation11.X = 10.0R
        LineAnnotation11.Y = 18.0R
        LineAnnotation12.Height = 62.0R
        LineAnnotation12.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation12.Name = "LineAnnotation2"
        LineAnnotation12.Width = 0.0R
        LineAnnotation12.X = 18.0R
        LineAnnotation12.Y = 18.0R
        LineAnnotation13.Height = 62.0R
        LineAnnotation13.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation13.Name = "LineAnnotation3"
        LineAnnotation13.Width = 0.0R
        LineAnnotation13.X = 22.0R
        LineAnnotation13.Y = 18.0R
        LineAnnotation14.Height = 62.0R
        LineAnnotation14.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation14.Name = "LineAnnotation4"
        LineAnnotation14.Width = 0.0R
        LineAnnotation14.X = 40.0R
        LineAnnotation14.Y = 18.0R
        Me.WBC.Annotations.Add(LineAnnotation11)
        Me.WBC.Annotations.Add(LineAnnotation12)
        Me.WBC.Annotations.Add(LineAnnotation13)
        Me.WBC.Annotations.Add(LineAnnotation14)
        ChartArea3.AxisX.Crossing = -1.7976931348623157E+308R
        CustomLabel26.ForeColor = System.Drawing.Color.Black
        CustomLabel26.Text = "0"
        CustomLabel26.ToPosition = 1.0R
        CustomLabel27.ForeColor = System.Drawing.Color.Black
        CustomLabel27.FromPosition = 40.0R
        CustomLabel27.Text = "100"
        CustomLabel27.ToPosition = 60.0R
        CustomLabel21.ForeColor = System.Drawing.Color.Black
        CustomLabel21.FromPosition = 80.0R
        CustomLabel21.Text = "200"
        CustomLabel21.ToPosition = 120.0R
        CustomLabel17.ForeColor = System.Drawing.Color.Black
        CustomLabel17.FromPosition = 130.0R
        CustomLabel17.Text = "300 fL"
        CustomLabel17.ToPosition = 160.0R
        ChartArea3.AxisX.CustomLabels.Add(CustomLabel26)
        ChartArea3.AxisX.CustomLabels.Add(CustomLabel27)
        ChartArea3.AxisX.CustomLabels.Add(CustomLabel21)
        ChartArea3.AxisX.CustomLabels.Add(CustomLabel17)
        ChartArea3.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea3.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.AxisX.IsLabelAutoFit = False
        ChartArea3.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea3.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea3.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea3.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea3.AxisX.LogarithmBase = 8.0R
        ChartArea3.AxisX.MajorGrid.Enabled = False
        ChartArea3.AxisX.MajorTickMark.Interval = 25.0R
        ChartArea3.AxisX.MajorTickMark.Size = 4.0!
        ChartArea3.AxisX.Minimum = 0.0R
        ChartArea3.AxisX.StripLines.Add(StripLine3)
        ChartArea3.AxisX.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated90
        ChartArea3.AxisX.TitleAlignment = System.Drawing.StringAlignment.Near
        ChartArea3.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea3.AxisY.LabelStyle.Enabled = False
        ChartArea3.AxisY.MajorGrid.Enabled = False
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.Bisque
        ChartArea3.AxisY.MajorTickMark.Enabled = False
        ChartArea3.AxisY.Minimum = 0.0R
        ChartArea3.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea3.AxisY2.Maximum = 100.0R
        ChartArea3.AxisY2.MaximumAutoSize = 100.0!
        ChartArea3.Name = "ChartArea1"
        Me.WBC.ChartAreas.Add(ChartArea3)
        Me.WBC.Location = New System.Drawing.Point(12, 301)
        Me.WBC.Name = "WBC"
        Me.WBC.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.WBC.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Blue, System.Drawing.Color.Black}
        Series3.BackSecondaryColor = System.Drawing.Color.White
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
        Series3.Color = System.Drawing.Color.Blue
        Series3.Name = "WBC"
        Me.WBC.Series.Add(Series3)
        Me.WBC.Size = New System.Drawing.Size(206, 124)
        Me.WBC.TabIndex = 189
        Me.WBC.Text = "WBC"
        Title3.Alignment = System.Drawing.ContentAlignment.TopLeft
        Title3.Name = "WBC"
        Title3.Text = "WBC"
        Me.WBC.Titles.Add(Title3)
        Me.WBC.Visible = False
        '
        'BilledDate
        '
        Me.BilledDate.CustomFormat = "dd-MM-yy hh:mm tt"
        Me.BilledDate.Enabled = False
        Me.BilledDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BilledDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BilledDate.Location = New System.Drawing.Point(691, 3)
        Me.BilledDate.Name = "BilledDate"
        Me.BilledDate.Size = New System.Drawing.Size(148, 22)
        Me.BilledDate.TabIndex = 317
        '
        'RepDate
        '
        Me.RepDate.CustomFormat = "dd-MM-yy hh:mm tt"
        Me.RepDate.Enabled = False
        Me.RepDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.RepDate.Location = New System.Drawing.Point(929, 3)
        Me.RepDate.Name = "RepDate"
        Me.RepDate.Size = New System.Drawing.Size(147, 22)
        Me.RepDate.TabIndex = 316
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(852, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 18)
        Me.Label2.TabIndex = 318
        Me.Label2.Text = "Rpt Date:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(620, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 18)
        Me.Label1.TabIndex = 315
        Me.Label1.Text = "Bill Date:"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Impact", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(405, 73)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(25, 30)
        Me.Button8.TabIndex = 319
        Me.Button8.Text = ">"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'ShowHeader
        '
        Me.ShowHeader.AutoSize = True
        Me.ShowHeader.Checked = True
        Me.ShowHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowHeader.Location = New System.Drawing.Point(929, 40)
        Me.ShowHeader.Name = "ShowHeader"
        Me.ShowHeader.Size = New System.Drawing.Size(102, 17)
        Me.ShowHeader.TabIndex = 321
        Me.ShowHeader.TabStop = False
        Me.ShowHeader.Text = "Show Header"
        Me.ShowHeader.UseVisualStyleBackColor = True
        '
        'tech
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.LightCoral
        Me.ClientSize = New System.Drawing.Size(1239, 570)
        Me.Controls.Add(Me.StatusPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.PLT)
        Me.Controls.Add(Me.Bcc1)
        Me.Controls.Add(Me.RBC)
        Me.Controls.Add(Me.WBC)
        Me.Controls.Add(Me.btnHistory)
        Me.Controls.Add(Me.LstHistory)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.BtnCBC)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.BtnCalc)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.BtnNext)
        Me.Controls.Add(Me.BtnPre)
        Me.Controls.Add(Me.BtnDown)
        Me.Controls.Add(Me.BtnUp)
        Me.Controls.Add(Me.LabelStats)
        Me.Controls.Add(Me.TxtSid)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.DGW1)
        Me.Controls.Add(Me.BilledDate)
        Me.Controls.Add(Me.RepDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.ShowHeader)
        Me.Controls.Add(Me.ChkHead)
        Me.Controls.Add(Me.btnOther)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "tech"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Test Results"
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.StatusPanel.ResumeLayout(False)
        Me.StatusPanel.PerformLayout()
        CType(Me.PLT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RBC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WBC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
