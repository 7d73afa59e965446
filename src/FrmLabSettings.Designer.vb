<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLabSettings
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLabSettings))
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.PicHeader = New System.Windows.Forms.PictureBox()
        Me.PicFooter = New System.Windows.Forms.PictureBox()
        Me.BtnRemoveHeader = New System.Windows.Forms.Button()
        Me.btnAddHeader = New System.Windows.Forms.Button()
        Me.BtnRemoveFooter = New System.Windows.Forms.Button()
        Me.btnAddFooter = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGW1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGW1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DGW1.Location = New System.Drawing.Point(0, 0)
        Me.DGW1.Name = "DGW1"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGW1.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DGW1.Size = New System.Drawing.Size(981, 114)
        Me.DGW1.TabIndex = 41
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnSave)
        Me.GroupBox1.Controls.Add(Me.btnClose)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 377)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(981, 44)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        '
        'BtnSave
        '
        Me.BtnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSave.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(798, 16)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(90, 25)
        Me.BtnSave.TabIndex = 45
        Me.BtnSave.Text = "&SAVE"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(888, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 44
        Me.btnClose.Text = "&CLOSE"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'PicHeader
        '
        Me.PicHeader.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.PicHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicHeader.Location = New System.Drawing.Point(0, 0)
        Me.PicHeader.Name = "PicHeader"
        Me.PicHeader.Size = New System.Drawing.Size(878, 135)
        Me.PicHeader.TabIndex = 159
        Me.PicHeader.TabStop = False
        '
        'PicFooter
        '
        Me.PicFooter.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.PicFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PicFooter.Location = New System.Drawing.Point(0, 141)
        Me.PicFooter.Name = "PicFooter"
        Me.PicFooter.Size = New System.Drawing.Size(878, 122)
        Me.PicFooter.TabIndex = 160
        Me.PicFooter.TabStop = False
        '
        'BtnRemoveHeader
        '
        Me.BtnRemoveHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRemoveHeader.Location = New System.Drawing.Point(5, 75)
        Me.BtnRemoveHeader.Name = "BtnRemoveHeader"
        Me.BtnRemoveHeader.Size = New System.Drawing.Size(93, 51)
        Me.BtnRemoveHeader.TabIndex = 159
        Me.BtnRemoveHeader.Text = "Remove Header"
        Me.BtnRemoveHeader.UseVisualStyleBackColor = True
        '
        'btnAddHeader
        '
        Me.btnAddHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddHeader.Location = New System.Drawing.Point(6, 16)
        Me.btnAddHeader.Name = "btnAddHeader"
        Me.btnAddHeader.Size = New System.Drawing.Size(93, 53)
        Me.btnAddHeader.TabIndex = 158
        Me.btnAddHeader.Text = "Add Header"
        Me.btnAddHeader.UseVisualStyleBackColor = True
        '
        'BtnRemoveFooter
        '
        Me.BtnRemoveFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRemoveFooter.Location = New System.Drawing.Point(5, 205)
        Me.BtnRemoveFooter.Name = "BtnRemoveFooter"
        Me.BtnRemoveFooter.Size = New System.Drawing.Size(93, 51)
        Me.BtnRemoveFooter.TabIndex = 162
        Me.BtnRemoveFooter.Text = "Remove Footer"
        Me.BtnRemoveFooter.UseVisualStyleBackColor = True
        '
        'btnAddFooter
        '
        Me.btnAddFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddFooter.Location = New System.Drawing.Point(5, 146)
        Me.btnAddFooter.Name = "btnAddFooter"
        Me.btnAddFooter.Size = New System.Drawing.Size(93, 53)
        Me.btnAddFooter.TabIndex = 161
        Me.btnAddFooter.Text = "Add Footer"
        Me.btnAddFooter.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PicHeader)
        Me.Panel1.Controls.Add(Me.PicFooter)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 114)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(981, 263)
        Me.Panel1.TabIndex = 163
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BtnRemoveFooter)
        Me.Panel2.Controls.Add(Me.btnAddHeader)
        Me.Panel2.Controls.Add(Me.BtnRemoveHeader)
        Me.Panel2.Controls.Add(Me.btnAddFooter)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(878, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(103, 263)
        Me.Panel2.TabIndex = 163
        '
        'FrmLabSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCoral
        Me.ClientSize = New System.Drawing.Size(981, 421)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DGW1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmLabSettings"
        Me.Text = "Edit Lab Info"
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFooter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents PicHeader As System.Windows.Forms.PictureBox
    Friend WithEvents PicFooter As System.Windows.Forms.PictureBox
    Friend WithEvents BtnRemoveHeader As System.Windows.Forms.Button
    Friend WithEvents btnAddHeader As System.Windows.Forms.Button
    Friend WithEvents BtnRemoveFooter As System.Windows.Forms.Button
    Friend WithEvents btnAddFooter As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
