<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPDFProcess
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPDFProcess))
        Me.btpConvert = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.txtFooterHeight = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFooterLeft = New System.Windows.Forms.TextBox()
        Me.txtFooterWidth = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFooterTop = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtHeaderHeight = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtHeaderWidth = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtHeaderLeft = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtHeaderTop = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkFooter = New System.Windows.Forms.CheckBox()
        Me.chkHeader = New System.Windows.Forms.CheckBox()
        Me.btnSelectPDF = New System.Windows.Forms.Button()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.picPreview = New System.Windows.Forms.PictureBox()
        Me.PicHeader = New System.Windows.Forms.PictureBox()
        Me.PicFooter = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnChangeHeader = New System.Windows.Forms.Button()
        Me.bthChangeFooter = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtHTop = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHLeft = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHWidth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtHHeight = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFTop = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFWidth = New System.Windows.Forms.TextBox()
        Me.txtFLeft = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnHide = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.txtFHeight = New System.Windows.Forms.TextBox()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.Panel2.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'btpConvert
        '
        Me.btpConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btpConvert.Location = New System.Drawing.Point(40, 490)
        Me.btpConvert.Name = "btpConvert"
        Me.btpConvert.Size = New System.Drawing.Size(133, 53)
        Me.btpConvert.TabIndex = 0
        Me.btpConvert.Text = "Convert and Save PDF File"
        Me.btpConvert.UseVisualStyleBackColor = True
        '
        'btnSettings
        '
        Me.btnSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettings.Location = New System.Drawing.Point(20, 585)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(106, 41)
        Me.btnSettings.TabIndex = 166
        Me.btnSettings.Text = "Open Settings"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(132, 586)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 38)
        Me.btnClose.TabIndex = 167
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnRefresh)
        Me.Panel2.Controls.Add(Me.txtFooterHeight)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtFooterLeft)
        Me.Panel2.Controls.Add(Me.txtFooterWidth)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtFooterTop)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.txtHeaderHeight)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.txtHeaderWidth)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.txtHeaderLeft)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.txtHeaderTop)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.chkFooter)
        Me.Panel2.Controls.Add(Me.chkHeader)
        Me.Panel2.Controls.Add(Me.btnSelectPDF)
        Me.Panel2.Controls.Add(Me.btpConvert)
        Me.Panel2.Controls.Add(Me.btnSettings)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(935, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(243, 629)
        Me.Panel2.TabIndex = 168
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(147, 355)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(79, 34)
        Me.btnRefresh.TabIndex = 193
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'txtFooterHeight
        '
        Me.txtFooterHeight.BackColor = System.Drawing.Color.White
        Me.txtFooterHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFooterHeight.Location = New System.Drawing.Point(147, 323)
        Me.txtFooterHeight.Name = "txtFooterHeight"
        Me.txtFooterHeight.Size = New System.Drawing.Size(79, 26)
        Me.txtFooterHeight.TabIndex = 191
        Me.txtFooterHeight.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 329)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(123, 20)
        Me.Label15.TabIndex = 192
        Me.Label15.Text = "Footer  Height  :"
        '
        'txtFooterLeft
        '
        Me.txtFooterLeft.BackColor = System.Drawing.Color.White
        Me.txtFooterLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFooterLeft.Location = New System.Drawing.Point(147, 247)
        Me.txtFooterLeft.Name = "txtFooterLeft"
        Me.txtFooterLeft.Size = New System.Drawing.Size(79, 26)
        Me.txtFooterLeft.TabIndex = 187
        Me.txtFooterLeft.Text = "0"
        '
        'txtFooterWidth
        '
        Me.txtFooterWidth.BackColor = System.Drawing.Color.White
        Me.txtFooterWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFooterWidth.Location = New System.Drawing.Point(147, 285)
        Me.txtFooterWidth.Name = "txtFooterWidth"
        Me.txtFooterWidth.Size = New System.Drawing.Size(79, 26)
        Me.txtFooterWidth.TabIndex = 189
        Me.txtFooterWidth.Text = "0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(18, 291)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(113, 20)
        Me.Label16.TabIndex = 190
        Me.Label16.Text = "Footer  Width :"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(31, 253)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 20)
        Me.Label17.TabIndex = 188
        Me.Label17.Text = "Footer Left  :"
        '
        'txtFooterTop
        '
        Me.txtFooterTop.BackColor = System.Drawing.Color.White
        Me.txtFooterTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFooterTop.Location = New System.Drawing.Point(147, 209)
        Me.txtFooterTop.Name = "txtFooterTop"
        Me.txtFooterTop.Size = New System.Drawing.Size(79, 26)
        Me.txtFooterTop.TabIndex = 185
        Me.txtFooterTop.Text = "0"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(36, 215)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(95, 20)
        Me.Label18.TabIndex = 186
        Me.Label18.Text = "Footer Top :"
        '
        'txtHeaderHeight
        '
        Me.txtHeaderHeight.BackColor = System.Drawing.Color.White
        Me.txtHeaderHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderHeight.Location = New System.Drawing.Point(147, 171)
        Me.txtHeaderHeight.Name = "txtHeaderHeight"
        Me.txtHeaderHeight.Size = New System.Drawing.Size(79, 26)
        Me.txtHeaderHeight.TabIndex = 183
        Me.txtHeaderHeight.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 177)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(125, 20)
        Me.Label11.TabIndex = 184
        Me.Label11.Text = "Header Height  :"
        '
        'txtHeaderWidth
        '
        Me.txtHeaderWidth.BackColor = System.Drawing.Color.White
        Me.txtHeaderWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderWidth.Location = New System.Drawing.Point(147, 133)
        Me.txtHeaderWidth.Name = "txtHeaderWidth"
        Me.txtHeaderWidth.Size = New System.Drawing.Size(79, 26)
        Me.txtHeaderWidth.TabIndex = 181
        Me.txtHeaderWidth.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 139)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(115, 20)
        Me.Label12.TabIndex = 182
        Me.Label12.Text = "Header Width :"
        '
        'txtHeaderLeft
        '
        Me.txtHeaderLeft.BackColor = System.Drawing.Color.White
        Me.txtHeaderLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderLeft.Location = New System.Drawing.Point(147, 95)
        Me.txtHeaderLeft.Name = "txtHeaderLeft"
        Me.txtHeaderLeft.Size = New System.Drawing.Size(79, 26)
        Me.txtHeaderLeft.TabIndex = 179
        Me.txtHeaderLeft.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(25, 101)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 20)
        Me.Label13.TabIndex = 180
        Me.Label13.Text = "Header Left  :"
        '
        'txtHeaderTop
        '
        Me.txtHeaderTop.BackColor = System.Drawing.Color.White
        Me.txtHeaderTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderTop.Location = New System.Drawing.Point(147, 57)
        Me.txtHeaderTop.Name = "txtHeaderTop"
        Me.txtHeaderTop.Size = New System.Drawing.Size(79, 26)
        Me.txtHeaderTop.TabIndex = 177
        Me.txtHeaderTop.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(30, 63)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 20)
        Me.Label14.TabIndex = 178
        Me.Label14.Text = "Header Top :"
        '
        'chkFooter
        '
        Me.chkFooter.AutoSize = True
        Me.chkFooter.Checked = True
        Me.chkFooter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFooter.Location = New System.Drawing.Point(147, 26)
        Me.chkFooter.Name = "chkFooter"
        Me.chkFooter.Size = New System.Drawing.Size(93, 17)
        Me.chkFooter.TabIndex = 170
        Me.chkFooter.Text = "Display Footer"
        Me.chkFooter.UseVisualStyleBackColor = True
        '
        'chkHeader
        '
        Me.chkHeader.AutoSize = True
        Me.chkHeader.Checked = True
        Me.chkHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHeader.Location = New System.Drawing.Point(16, 26)
        Me.chkHeader.Name = "chkHeader"
        Me.chkHeader.Size = New System.Drawing.Size(98, 17)
        Me.chkHeader.TabIndex = 169
        Me.chkHeader.Text = "Display Header"
        Me.chkHeader.UseVisualStyleBackColor = True
        '
        'btnSelectPDF
        '
        Me.btnSelectPDF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectPDF.Location = New System.Drawing.Point(40, 417)
        Me.btnSelectPDF.Name = "btnSelectPDF"
        Me.btnSelectPDF.Size = New System.Drawing.Size(133, 53)
        Me.btnSelectPDF.TabIndex = 168
        Me.btnSelectPDF.Text = "Open PDF File To Convert"
        Me.btnSelectPDF.UseVisualStyleBackColor = True
        '
        'pnlPreview
        '
        Me.pnlPreview.AutoScroll = True
        Me.pnlPreview.BackColor = System.Drawing.Color.White
        Me.pnlPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlPreview.Controls.Add(Me.picPreview)
        Me.pnlPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPreview.Location = New System.Drawing.Point(0, 0)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(935, 629)
        Me.pnlPreview.TabIndex = 170
        '
        'picPreview
        '
        Me.picPreview.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.picPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picPreview.Location = New System.Drawing.Point(6, 7)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(397, 382)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPreview.TabIndex = 170
        Me.picPreview.TabStop = False
        '
        'PicHeader
        '
        Me.PicHeader.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.PicHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicHeader.Location = New System.Drawing.Point(23, 38)
        Me.PicHeader.Name = "PicHeader"
        Me.PicHeader.Size = New System.Drawing.Size(916, 136)
        Me.PicHeader.TabIndex = 161
        Me.PicHeader.TabStop = False
        '
        'PicFooter
        '
        Me.PicFooter.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.PicFooter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFooter.Location = New System.Drawing.Point(29, 322)
        Me.PicFooter.Name = "PicFooter"
        Me.PicFooter.Size = New System.Drawing.Size(916, 136)
        Me.PicFooter.TabIndex = 162
        Me.PicFooter.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(25, 245)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 20)
        Me.Label2.TabIndex = 164
        Me.Label2.Text = "Footer Image :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 20)
        Me.Label1.TabIndex = 163
        Me.Label1.Text = "Header Image :"
        '
        'btnChangeHeader
        '
        Me.btnChangeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeHeader.Location = New System.Drawing.Point(23, 180)
        Me.btnChangeHeader.Name = "btnChangeHeader"
        Me.btnChangeHeader.Size = New System.Drawing.Size(129, 38)
        Me.btnChangeHeader.TabIndex = 167
        Me.btnChangeHeader.Text = "Change Header"
        Me.btnChangeHeader.UseVisualStyleBackColor = True
        '
        'bthChangeFooter
        '
        Me.bthChangeFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bthChangeFooter.Location = New System.Drawing.Point(29, 464)
        Me.bthChangeFooter.Name = "bthChangeFooter"
        Me.bthChangeFooter.Size = New System.Drawing.Size(129, 38)
        Me.bthChangeFooter.TabIndex = 168
        Me.bthChangeFooter.Text = "Change Footer"
        Me.bthChangeFooter.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(473, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 20)
        Me.Label5.TabIndex = 170
        Me.Label5.Text = "Header Top :"
        '
        'txtHTop
        '
        Me.txtHTop.BackColor = System.Drawing.Color.White
        Me.txtHTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTop.Location = New System.Drawing.Point(580, 194)
        Me.txtHTop.Name = "txtHTop"
        Me.txtHTop.Size = New System.Drawing.Size(102, 26)
        Me.txtHTop.TabIndex = 169
        Me.txtHTop.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(468, 229)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 20)
        Me.Label3.TabIndex = 172
        Me.Label3.Text = "Header Left  :"
        '
        'txtHLeft
        '
        Me.txtHLeft.BackColor = System.Drawing.Color.White
        Me.txtHLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHLeft.Location = New System.Drawing.Point(580, 225)
        Me.txtHLeft.Name = "txtHLeft"
        Me.txtHLeft.Size = New System.Drawing.Size(102, 26)
        Me.txtHLeft.TabIndex = 171
        Me.txtHLeft.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(716, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 20)
        Me.Label6.TabIndex = 174
        Me.Label6.Text = "Header Width :"
        '
        'txtHWidth
        '
        Me.txtHWidth.BackColor = System.Drawing.Color.White
        Me.txtHWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHWidth.Location = New System.Drawing.Point(837, 194)
        Me.txtHWidth.Name = "txtHWidth"
        Me.txtHWidth.Size = New System.Drawing.Size(102, 26)
        Me.txtHWidth.TabIndex = 173
        Me.txtHWidth.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(706, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 20)
        Me.Label4.TabIndex = 176
        Me.Label4.Text = "Header Height  :"
        '
        'TxtHHeight
        '
        Me.TxtHHeight.BackColor = System.Drawing.Color.White
        Me.TxtHHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHHeight.Location = New System.Drawing.Point(837, 226)
        Me.TxtHHeight.Name = "TxtHHeight"
        Me.TxtHHeight.Size = New System.Drawing.Size(102, 26)
        Me.TxtHHeight.TabIndex = 175
        Me.TxtHHeight.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(479, 482)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 20)
        Me.Label10.TabIndex = 178
        Me.Label10.Text = "Footer Top :"
        '
        'txtFTop
        '
        Me.txtFTop.BackColor = System.Drawing.Color.White
        Me.txtFTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFTop.Location = New System.Drawing.Point(586, 478)
        Me.txtFTop.Name = "txtFTop"
        Me.txtFTop.Size = New System.Drawing.Size(102, 26)
        Me.txtFTop.TabIndex = 177
        Me.txtFTop.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(474, 513)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 20)
        Me.Label9.TabIndex = 180
        Me.Label9.Text = "Footer Left  :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(722, 480)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 20)
        Me.Label8.TabIndex = 182
        Me.Label8.Text = "Footer  Width :"
        '
        'txtFWidth
        '
        Me.txtFWidth.BackColor = System.Drawing.Color.White
        Me.txtFWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFWidth.Location = New System.Drawing.Point(843, 476)
        Me.txtFWidth.Name = "txtFWidth"
        Me.txtFWidth.Size = New System.Drawing.Size(102, 26)
        Me.txtFWidth.TabIndex = 181
        Me.txtFWidth.Text = "0"
        '
        'txtFLeft
        '
        Me.txtFLeft.BackColor = System.Drawing.Color.White
        Me.txtFLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFLeft.Location = New System.Drawing.Point(586, 509)
        Me.txtFLeft.Name = "txtFLeft"
        Me.txtFLeft.Size = New System.Drawing.Size(102, 26)
        Me.txtFLeft.TabIndex = 179
        Me.txtFLeft.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(712, 511)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 20)
        Me.Label7.TabIndex = 184
        Me.Label7.Text = "Footer  Height  :"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnSave)
        Me.Panel1.Controls.Add(Me.btnHide)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 541)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(908, 110)
        Me.Panel1.TabIndex = 185
        '
        'btnHide
        '
        Me.btnHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHide.Location = New System.Drawing.Point(835, 7)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(106, 38)
        Me.btnHide.TabIndex = 166
        Me.btnHide.Text = "&Close"
        Me.btnHide.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(722, 7)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(106, 38)
        Me.BtnSave.TabIndex = 165
        Me.BtnSave.Text = "&Save"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'txtFHeight
        '
        Me.txtFHeight.BackColor = System.Drawing.Color.White
        Me.txtFHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFHeight.Location = New System.Drawing.Point(843, 508)
        Me.txtFHeight.Name = "txtFHeight"
        Me.txtFHeight.Size = New System.Drawing.Size(102, 26)
        Me.txtFHeight.TabIndex = 183
        Me.txtFHeight.Text = "0"
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.txtFHeight)
        Me.pnlSettings.Controls.Add(Me.Panel1)
        Me.pnlSettings.Controls.Add(Me.Label7)
        Me.pnlSettings.Controls.Add(Me.txtFLeft)
        Me.pnlSettings.Controls.Add(Me.txtFWidth)
        Me.pnlSettings.Controls.Add(Me.Label8)
        Me.pnlSettings.Controls.Add(Me.Label9)
        Me.pnlSettings.Controls.Add(Me.txtFTop)
        Me.pnlSettings.Controls.Add(Me.Label10)
        Me.pnlSettings.Controls.Add(Me.TxtHHeight)
        Me.pnlSettings.Controls.Add(Me.Label4)
        Me.pnlSettings.Controls.Add(Me.txtHWidth)
        Me.pnlSettings.Controls.Add(Me.Label6)
        Me.pnlSettings.Controls.Add(Me.txtHLeft)
        Me.pnlSettings.Controls.Add(Me.Label3)
        Me.pnlSettings.Controls.Add(Me.txtHTop)
        Me.pnlSettings.Controls.Add(Me.Label5)
        Me.pnlSettings.Controls.Add(Me.bthChangeFooter)
        Me.pnlSettings.Controls.Add(Me.btnChangeHeader)
        Me.pnlSettings.Controls.Add(Me.Label1)
        Me.pnlSettings.Controls.Add(Me.Label2)
        Me.pnlSettings.Controls.Add(Me.PicFooter)
        Me.pnlSettings.Controls.Add(Me.PicHeader)
        Me.pnlSettings.Location = New System.Drawing.Point(41, 12)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(908, 651)
        Me.pnlSettings.TabIndex = 165
        Me.pnlSettings.Visible = False
        '
        'frmPDFProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1178, 629)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPDFProcess"
        Me.Text = "Process PDF Results"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlPreview.ResumeLayout(False)
        Me.pnlPreview.PerformLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFooter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btpConvert As System.Windows.Forms.Button
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSelectPDF As System.Windows.Forms.Button
    Friend WithEvents chkFooter As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents txtFooterHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFooterLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtFooterWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFooterTop As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtHeaderHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtHeaderWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtHeaderLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtHeaderTop As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents txtFHeight As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents btnHide As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtFWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFTop As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtHHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHTop As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents bthChangeFooter As System.Windows.Forms.Button
    Friend WithEvents btnChangeHeader As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PicFooter As System.Windows.Forms.PictureBox
    Friend WithEvents PicHeader As System.Windows.Forms.PictureBox
End Class
