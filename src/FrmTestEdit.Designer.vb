<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTestEdit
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTestEdit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkRanges = New System.Windows.Forms.CheckBox()
        Me.CboSection = New System.Windows.Forms.ComboBox()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.saveRef = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.save = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtRef = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1.SuspendLayout
        CType(Me.DGW1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.saveRef.SuspendLayout
        Me.SuspendLayout
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkRanges)
        Me.GroupBox1.Controls.Add(Me.CboSection)
        Me.GroupBox1.Controls.Add(Me.BtnDelete)
        Me.GroupBox1.Controls.Add(Me.BtnAdd)
        Me.GroupBox1.Controls.Add(Me.TxtSearch)
        Me.GroupBox1.Controls.Add(Me.BtnSearch)
        Me.GroupBox1.Controls.Add(Me.BtnSave)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 432)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1090, 44)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = false
        '
        'ChkRanges
        '
        Me.ChkRanges.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkRanges.AutoSize = true
        Me.ChkRanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ChkRanges.Location = New System.Drawing.Point(551, 13)
        Me.ChkRanges.Name = "ChkRanges"
        Me.ChkRanges.Size = New System.Drawing.Size(188, 25)
        Me.ChkRanges.TabIndex = 43
        Me.ChkRanges.TabStop = false
        Me.ChkRanges.Text = "Show Normal Ranges Only"
        Me.ChkRanges.UseVisualStyleBackColor = true
        Me.ChkRanges.Visible = false
        '
        'CboSection
        '
        Me.CboSection.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboSection.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.CboSection.FormattingEnabled = true
        Me.CboSection.Location = New System.Drawing.Point(279, 12)
        Me.CboSection.Name = "CboSection"
        Me.CboSection.Size = New System.Drawing.Size(267, 28)
        Me.CboSection.TabIndex = 42
        '
        'BtnDelete
        '
        Me.BtnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnDelete.Location = New System.Drawing.Point(827, 11)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(106, 31)
        Me.BtnDelete.TabIndex = 40
        Me.BtnDelete.Text = "&Delete Test"
        Me.BtnDelete.UseVisualStyleBackColor = true
        '
        'BtnAdd
        '
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnAdd.Location = New System.Drawing.Point(743, 11)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(82, 31)
        Me.BtnAdd.TabIndex = 39
        Me.BtnAdd.Text = "&Add Test"
        Me.BtnAdd.UseVisualStyleBackColor = true
        '
        'TxtSearch
        '
        Me.TxtSearch.BackColor = System.Drawing.Color.Yellow
        Me.TxtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtSearch.Location = New System.Drawing.Point(8, 13)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(195, 26)
        Me.TxtSearch.TabIndex = 38
        '
        'BtnSearch
        '
        Me.BtnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnSearch.Location = New System.Drawing.Point(208, 11)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(65, 31)
        Me.BtnSearch.TabIndex = 37
        Me.BtnSearch.Text = "Filter"
        Me.BtnSearch.UseVisualStyleBackColor = true
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnSave.Location = New System.Drawing.Point(934, 11)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(77, 31)
        Me.BtnSave.TabIndex = 30
        Me.BtnSave.Text = "&SAVE"
        Me.BtnSave.UseVisualStyleBackColor = true
        '
        'DGW1
        '
        Me.DGW1.AllowUserToAddRows = false
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGW1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGW1.Location = New System.Drawing.Point(0, 0)
        Me.DGW1.Name = "DGW1"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGW1.Size = New System.Drawing.Size(1090, 432)
        Me.DGW1.TabIndex = 38
        '
        'saveRef
        '
        Me.saveRef.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.save})
        Me.saveRef.Name = "saveRef"
        Me.saveRef.Size = New System.Drawing.Size(103, 26)
        Me.saveRef.Text = "OK"
        '
        'save
        '
        Me.save.Name = "save"
        Me.save.Size = New System.Drawing.Size(102, 22)
        Me.save.Text = "Done"
        '
        'TxtRef
        '
        Me.TxtRef.AcceptsTab = true
        Me.TxtRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.TxtRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtRef.ContextMenuStrip = Me.saveRef
        Me.TxtRef.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtRef.Location = New System.Drawing.Point(2, 310)
        Me.TxtRef.Name = "TxtRef"
        Me.TxtRef.Size = New System.Drawing.Size(309, 103)
        Me.TxtRef.TabIndex = 150
        Me.TxtRef.Text = ""
        '
        'FrmTestEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCoral
        Me.ClientSize = New System.Drawing.Size(1090, 476)
        Me.Controls.Add(Me.TxtRef)
        Me.Controls.Add(Me.DGW1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "FrmTestEdit"
        Me.Text = "EDIT TESTS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        CType(Me.DGW1,System.ComponentModel.ISupportInitialize).EndInit
        Me.saveRef.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents saveRef As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CboSection As System.Windows.Forms.ComboBox
    Friend WithEvents ChkRanges As System.Windows.Forms.CheckBox
    Friend WithEvents TxtRef As System.Windows.Forms.RichTextBox
End Class
