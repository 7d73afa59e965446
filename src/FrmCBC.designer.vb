<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCBC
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
        Dim ChartArea11 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CustomLabel37 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel38 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel39 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel40 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim StripLine7 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim LineAnnotation17 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation18 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim Title9 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim LineAnnotation19 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation20 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim ChartArea12 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CustomLabel41 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel42 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel43 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim StripLine8 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title10 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim LineAnnotation21 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation22 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation23 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim LineAnnotation24 As System.Windows.Forms.DataVisualization.Charting.LineAnnotation = New System.Windows.Forms.DataVisualization.Charting.LineAnnotation()
        Dim ChartArea13 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CustomLabel44 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel45 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel46 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim CustomLabel47 As System.Windows.Forms.DataVisualization.Charting.CustomLabel = New System.Windows.Forms.DataVisualization.Charting.CustomLabel()
        Dim StripLine9 As System.Windows.Forms.DataVisualization.Charting.StripLine = New System.Windows.Forms.DataVisualization.Charting.StripLine()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title11 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCBC))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.Test = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.cboOrder = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblSample = New System.Windows.Forms.Label()
        Me.TxtBill = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.lblID = New System.Windows.Forms.Label()
        Me.MindPanel = New System.Windows.Forms.Panel()
        Me.PLT = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.RBC = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.WBC = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ChkEosin = New System.Windows.Forms.CheckBox()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.MindPanel.SuspendLayout()
        CType(Me.PLT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RBC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WBC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGW1
        '
        Me.DGW1.AllowUserToAddRows = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Test, Me.Value, Me.Column1, Me.Column2})
        Me.DGW1.Location = New System.Drawing.Point(0, 0)
        Me.DGW1.Name = "DGW1"
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle14
        Me.DGW1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGW1.Size = New System.Drawing.Size(384, 558)
        Me.DGW1.TabIndex = 92
        '
        'Test
        '
        Me.Test.HeaderText = "Test Name"
        Me.Test.Name = "Test"
        Me.Test.Width = 200
        '
        'Value
        '
        Me.Value.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Value.HeaderText = "Result"
        Me.Value.Name = "Value"
        '
        'Column1
        '
        Me.Column1.HeaderText = "ID"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.HeaderText = "TestCode"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'SDatePicker
        '
        Me.SDatePicker.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SDatePicker.CustomFormat = "dd-MMM-yyyy"
        Me.SDatePicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.SDatePicker.Location = New System.Drawing.Point(697, 14)
        Me.SDatePicker.Name = "SDatePicker"
        Me.SDatePicker.Size = New System.Drawing.Size(126, 22)
        Me.SDatePicker.TabIndex = 94
        Me.SDatePicker.Value = New Date(2017, 1, 24, 16, 3, 53, 0)
        '
        'cboOrder
        '
        Me.cboOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOrder.FormattingEnabled = True
        Me.cboOrder.Location = New System.Drawing.Point(576, 11)
        Me.cboOrder.Name = "cboOrder"
        Me.cboOrder.Size = New System.Drawing.Size(117, 28)
        Me.cboOrder.TabIndex = 92
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(489, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 20)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "OrderNo:"
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(149, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(106, 31)
        Me.BtnSave.TabIndex = 30
        Me.BtnSave.Text = "&SAVE"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.Location = New System.Drawing.Point(828, 9)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(86, 31)
        Me.BtnClose.TabIndex = 36
        Me.BtnClose.Text = "&CLOSE"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'LblSample
        '
        Me.LblSample.AutoSize = True
        Me.LblSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSample.Location = New System.Drawing.Point(5, 18)
        Me.LblSample.Name = "LblSample"
        Me.LblSample.Size = New System.Drawing.Size(43, 20)
        Me.LblSample.TabIndex = 91
        Me.LblSample.Text = "Bill :"
        '
        'TxtBill
        '
        Me.TxtBill.BackColor = System.Drawing.Color.White
        Me.TxtBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBill.Location = New System.Drawing.Point(47, 12)
        Me.TxtBill.Name = "TxtBill"
        Me.TxtBill.Size = New System.Drawing.Size(96, 26)
        Me.TxtBill.TabIndex = 90
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnPrint)
        Me.GroupBox1.Controls.Add(Me.BtnSave)
        Me.GroupBox1.Controls.Add(Me.lblID)
        Me.GroupBox1.Controls.Add(Me.TxtBill)
        Me.GroupBox1.Controls.Add(Me.LblSample)
        Me.GroupBox1.Controls.Add(Me.BtnClose)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboOrder)
        Me.GroupBox1.Controls.Add(Me.SDatePicker)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 564)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(922, 44)
        Me.GroupBox1.TabIndex = 93
        Me.GroupBox1.TabStop = False
        '
        'BtnPrint
        '
        Me.BtnPrint.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPrint.Location = New System.Drawing.Point(261, 10)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(106, 31)
        Me.BtnPrint.TabIndex = 96
        Me.BtnPrint.Text = "&PRINT"
        Me.BtnPrint.UseVisualStyleBackColor = True
        Me.BtnPrint.Visible = False
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.BackColor = System.Drawing.Color.Transparent
        Me.lblID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.Location = New System.Drawing.Point(410, 16)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(28, 20)
        Me.lblID.TabIndex = 95
        Me.lblID.Text = "ID"
        '
        'MindPanel
        '
        Me.MindPanel.Controls.Add(Me.PLT)
        Me.MindPanel.Controls.Add(Me.RBC)
        Me.MindPanel.Controls.Add(Me.WBC)
        Me.MindPanel.Location = New System.Drawing.Point(496, 7)
        Me.MindPanel.Name = "MindPanel"
        Me.MindPanel.Size = New System.Drawing.Size(222, 562)
        Me.MindPanel.TabIndex = 103
        '
        'PLT
        '
        LineAnnotation17.Height = 62.0R
        LineAnnotation17.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation17.Name = "LineAnnotation1"
        LineAnnotation17.Width = 0.0R
        LineAnnotation17.X = 50.0R
        LineAnnotation17.Y = 18.0R
        LineAnnotation18.Height = 62.0R
        LineAnnotation18.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation18.Name = "LineAnnotation2"
        LineAnnotation18.Width = 0.0R
        LineAnnotation18.X = 22.0R
        LineAnnotation18.Y = 18.0R
        Me.PLT.Annotations.Add(LineAnnotation17)
        Me.PLT.Annotations.Add(LineAnnotation18)
        ChartArea11.AxisX.Crossing = -1.7976931348623157E+308R
        CustomLabel37.ForeColor = System.Drawing.Color.Black
        CustomLabel37.Text = "0"
        CustomLabel37.ToPosition = 1.0R
        CustomLabel38.ForeColor = System.Drawing.Color.Black
        CustomLabel38.FromPosition = 15.0R
        CustomLabel38.Text = "10"
        CustomLabel38.ToPosition = 50.0R
        CustomLabel39.FromPosition = 55.0R
        CustomLabel39.Text = "20"
        CustomLabel39.ToPosition = 75.0R
        CustomLabel40.FromPosition = 90.0R
        CustomLabel40.Text = "30 fL"
        CustomLabel40.ToPosition = 115.0R
        ChartArea11.AxisX.CustomLabels.Add(CustomLabel37)
        ChartArea11.AxisX.CustomLabels.Add(CustomLabel38)
        ChartArea11.AxisX.CustomLabels.Add(CustomLabel39)
        ChartArea11.AxisX.CustomLabels.Add(CustomLabel40)
        ChartArea11.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea11.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea11.AxisX.IsLabelAutoFit = False
        ChartArea11.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea11.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea11.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea11.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea11.AxisX.MajorGrid.Enabled = False
        ChartArea11.AxisX.MajorTickMark.Interval = 32.0R
        ChartArea11.AxisX.MajorTickMark.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea11.AxisX.MajorTickMark.Size = 4.0!
        ChartArea11.AxisX.Maximum = 128.0R
        ChartArea11.AxisX.Minimum = 0.0R
        ChartArea11.AxisX.ScaleView.SizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea11.AxisX.StripLines.Add(StripLine7)
        ChartArea11.AxisX.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated90
        ChartArea11.AxisX.TitleAlignment = System.Drawing.StringAlignment.Near
        ChartArea11.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea11.AxisY.LabelStyle.Enabled = False
        ChartArea11.AxisY.MajorGrid.Enabled = False
        ChartArea11.AxisY.MajorTickMark.Enabled = False
        ChartArea11.AxisY.MaximumAutoSize = 100.0!
        ChartArea11.AxisY.Minimum = 0.0R
        ChartArea11.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea11.Name = "ChartArea1"
        Me.PLT.ChartAreas.Add(ChartArea11)
        Me.PLT.Location = New System.Drawing.Point(3, 257)
        Me.PLT.Name = "PLT"
        Me.PLT.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.PLT.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Black, System.Drawing.Color.Black}
        Series7.ChartArea = "ChartArea1"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series7.Name = "WBC"
        Me.PLT.Series.Add(Series7)
        Me.PLT.Size = New System.Drawing.Size(206, 124)
        Me.PLT.TabIndex = 188
        Me.PLT.Text = "PLT"
        Title9.Alignment = System.Drawing.ContentAlignment.TopLeft
        Title9.Name = "PLT"
        Title9.Text = "PLT"
        Me.PLT.Titles.Add(Title9)
        '
        'RBC
        '
        LineAnnotation19.Height = 62.0R
        LineAnnotation19.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation19.Name = "LineAnnotation1"
        LineAnnotation19.Width = 0.0R
        LineAnnotation19.X = 22.0R
        LineAnnotation19.Y = 18.0R
        LineAnnotation20.Height = 62.0R
        LineAnnotation20.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation20.Name = "LineAnnotation2"
        LineAnnotation20.Width = 0.0R
        LineAnnotation20.X = 30.0R
        LineAnnotation20.Y = 18.0R
        Me.RBC.Annotations.Add(LineAnnotation19)
        Me.RBC.Annotations.Add(LineAnnotation20)
        ChartArea12.AxisX.Crossing = -1.7976931348623157E+308R
        CustomLabel41.ForeColor = System.Drawing.Color.Black
        CustomLabel41.Text = "0"
        CustomLabel41.ToPosition = 1.0R
        CustomLabel42.ForeColor = System.Drawing.Color.Black
        CustomLabel42.FromPosition = 40.0R
        CustomLabel42.Text = "100"
        CustomLabel42.ToPosition = 60.0R
        CustomLabel43.ForeColor = System.Drawing.Color.Black
        CustomLabel43.FromPosition = 90.0R
        CustomLabel43.Text = "200 fL"
        CustomLabel43.ToPosition = 120.0R
        ChartArea12.AxisX.CustomLabels.Add(CustomLabel41)
        ChartArea12.AxisX.CustomLabels.Add(CustomLabel42)
        ChartArea12.AxisX.CustomLabels.Add(CustomLabel43)
        ChartArea12.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea12.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea12.AxisX.IsLabelAutoFit = False
        ChartArea12.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea12.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea12.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea12.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea12.AxisX.LogarithmBase = 8.0R
        ChartArea12.AxisX.MajorGrid.Enabled = False
        ChartArea12.AxisX.MajorTickMark.Interval = 25.0R
        ChartArea12.AxisX.MajorTickMark.Size = 4.0!
        ChartArea12.AxisX.Maximum = 128.0R
        ChartArea12.AxisX.Minimum = 0.0R
        ChartArea12.AxisX.StripLines.Add(StripLine8)
        ChartArea12.AxisX.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated90
        ChartArea12.AxisX.TitleAlignment = System.Drawing.StringAlignment.Near
        ChartArea12.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea12.AxisY.LabelStyle.Enabled = False
        ChartArea12.AxisY.MajorGrid.Enabled = False
        ChartArea12.AxisY.MajorTickMark.Enabled = False
        ChartArea12.AxisY.Minimum = 0.0R
        ChartArea12.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea12.Name = "ChartArea1"
        Me.RBC.ChartAreas.Add(ChartArea12)
        Me.RBC.Location = New System.Drawing.Point(3, 131)
        Me.RBC.Name = "RBC"
        Me.RBC.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.RBC.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Black, System.Drawing.Color.Black}
        Series8.ChartArea = "ChartArea1"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series8.Name = "WBC"
        Me.RBC.Series.Add(Series8)
        Me.RBC.Size = New System.Drawing.Size(206, 124)
        Me.RBC.TabIndex = 187
        Me.RBC.Text = "RBC"
        Title10.Alignment = System.Drawing.ContentAlignment.TopLeft
        Title10.Name = "RBC"
        Title10.Text = "RBC"
        Me.RBC.Titles.Add(Title10)
        '
        'WBC
        '
        LineAnnotation21.Height = 62.0R
        LineAnnotation21.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation21.Name = "LineAnnotation1"
        LineAnnotation21.Width = 0.0R
        LineAnnotation21.X = 10.0R
        LineAnnotation21.Y = 18.0R
        LineAnnotation22.Height = 62.0R
        LineAnnotation22.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation22.Name = "LineAnnotation2"
        LineAnnotation22.Width = 0.0R
        LineAnnotation22.X = 18.0R
        LineAnnotation22.Y = 18.0R
        LineAnnotation23.Height = 62.0R
        LineAnnotation23.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation23.Name = "LineAnnotation3"
        LineAnnotation23.Width = 0.0R
        LineAnnotation23.X = 22.0R
        LineAnnotation23.Y = 18.0R
        LineAnnotation24.Height = 62.0R
        LineAnnotation24.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        LineAnnotation24.Name = "LineAnnotation4"
        LineAnnotation24.Width = 0.0R
        LineAnnotation24.X = 40.0R
        LineAnnotation24.Y = 18.0R
        Me.WBC.Annotations.Add(LineAnnotation21)
        Me.WBC.Annotations.Add(LineAnnotation22)
        Me.WBC.Annotations.Add(LineAnnotation23)
        Me.WBC.Annotations.Add(LineAnnotation24)
        ChartArea13.AxisX.Crossing = -1.7976931348623157E+308R
        CustomLabel44.ForeColor = System.Drawing.Color.Black
        CustomLabel44.Text = "0"
        CustomLabel44.ToPosition = 1.0R
        CustomLabel45.ForeColor = System.Drawing.Color.Black
        CustomLabel45.FromPosition = 40.0R
        CustomLabel45.Text = "100"
        CustomLabel45.ToPosition = 60.0R
        CustomLabel46.ForeColor = System.Drawing.Color.Black
        CustomLabel46.FromPosition = 80.0R
        CustomLabel46.Text = "200"
        CustomLabel46.ToPosition = 120.0R
        CustomLabel47.ForeColor = System.Drawing.Color.Black
        CustomLabel47.FromPosition = 130.0R
        CustomLabel47.Text = "300 fL"
        CustomLabel47.ToPosition = 160.0R
        ChartArea13.AxisX.CustomLabels.Add(CustomLabel44)
        ChartArea13.AxisX.CustomLabels.Add(CustomLabel45)
        ChartArea13.AxisX.CustomLabels.Add(CustomLabel46)
        ChartArea13.AxisX.CustomLabels.Add(CustomLabel47)
        ChartArea13.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea13.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea13.AxisX.IsLabelAutoFit = False
        ChartArea13.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea13.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea13.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea13.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ChartArea13.AxisX.LogarithmBase = 8.0R
        ChartArea13.AxisX.MajorGrid.Enabled = False
        ChartArea13.AxisX.MajorTickMark.Interval = 25.0R
        ChartArea13.AxisX.MajorTickMark.Size = 4.0!
        ChartArea13.AxisX.Minimum = 0.0R
        ChartArea13.AxisX.StripLines.Add(StripLine9)
        ChartArea13.AxisX.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated90
        ChartArea13.AxisX.TitleAlignment = System.Drawing.StringAlignment.Near
        ChartArea13.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea13.AxisY.LabelStyle.Enabled = False
        ChartArea13.AxisY.MajorGrid.Enabled = False
        ChartArea13.AxisY.MajorGrid.LineColor = System.Drawing.Color.Bisque
        ChartArea13.AxisY.MajorTickMark.Enabled = False
        ChartArea13.AxisY.Minimum = 0.0R
        ChartArea13.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea13.AxisY2.Maximum = 100.0R
        ChartArea13.AxisY2.MaximumAutoSize = 100.0!
        ChartArea13.Name = "ChartArea1"
        Me.WBC.ChartAreas.Add(ChartArea13)
        Me.WBC.Location = New System.Drawing.Point(3, 5)
        Me.WBC.Name = "WBC"
        Me.WBC.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.WBC.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Black, System.Drawing.Color.Black}
        Series9.BackSecondaryColor = System.Drawing.Color.White
        Series9.ChartArea = "ChartArea1"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series9.Color = System.Drawing.Color.Black
        Series9.Name = "WBC"
        Me.WBC.Series.Add(Series9)
        Me.WBC.Size = New System.Drawing.Size(206, 124)
        Me.WBC.TabIndex = 186
        Me.WBC.Text = "WBC"
        Title11.Alignment = System.Drawing.ContentAlignment.TopLeft
        Title11.Name = "WBC"
        Title11.Text = "WBC"
        Me.WBC.Titles.Add(Title11)
        '
        'ChkEosin
        '
        Me.ChkEosin.AutoSize = True
        Me.ChkEosin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkEosin.Location = New System.Drawing.Point(390, 196)
        Me.ChkEosin.Name = "ChkEosin"
        Me.ChkEosin.Size = New System.Drawing.Size(97, 20)
        Me.ChkEosin.TabIndex = 177
        Me.ChkEosin.TabStop = False
        Me.ChkEosin.Text = "Print EOSIN"
        Me.ChkEosin.UseVisualStyleBackColor = True
        Me.ChkEosin.Visible = False
        '
        'FrmCBC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(922, 608)
        Me.Controls.Add(Me.ChkEosin)
        Me.Controls.Add(Me.MindPanel)
        Me.Controls.Add(Me.DGW1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmCBC"
        Me.Text = "CBC REPORT"
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MindPanel.ResumeLayout(False)
        CType(Me.PLT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RBC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WBC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents SDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LblSample As System.Windows.Forms.Label
    Friend WithEvents TxtBill As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents MindPanel As System.Windows.Forms.Panel
    Friend WithEvents PLT As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents RBC As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents WBC As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Test As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChkEosin As System.Windows.Forms.CheckBox
End Class
