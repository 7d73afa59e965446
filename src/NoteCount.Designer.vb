<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoteCount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NoteCount))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtFive = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtTen = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtTwenty = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtFifty = New System.Windows.Forms.TextBox()
        Me.TxtHundred = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtTwoHundrd = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtFiveHundrd = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtTwoThousnd = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt2000 = New System.Windows.Forms.TextBox()
        Me.Txt500 = New System.Windows.Forms.TextBox()
        Me.Txt200 = New System.Windows.Forms.TextBox()
        Me.Txt100 = New System.Windows.Forms.TextBox()
        Me.Txt50 = New System.Windows.Forms.TextBox()
        Me.Txt20 = New System.Windows.Forms.TextBox()
        Me.Txt10 = New System.Windows.Forms.TextBox()
        Me.Txt5 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.Txt2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtTwo = New System.Windows.Forms.TextBox()
        Me.Txt1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtOne = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(28, 162)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 22)
        Me.Label5.TabIndex = 540
        Me.Label5.Text = "5"
        '
        'TxtFive
        '
        Me.TxtFive.BackColor = System.Drawing.Color.White
        Me.TxtFive.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtFive.Location = New System.Drawing.Point(68, 153)
        Me.TxtFive.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtFive.Name = "TxtFive"
        Me.TxtFive.Size = New System.Drawing.Size(138, 35)
        Me.TxtFive.TabIndex = 539
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 204)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 22)
        Me.Label1.TabIndex = 542
        Me.Label1.Text = "10"
        '
        'TxtTen
        '
        Me.TxtTen.BackColor = System.Drawing.Color.White
        Me.TxtTen.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtTen.Location = New System.Drawing.Point(68, 198)
        Me.TxtTen.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtTen.Name = "TxtTen"
        Me.TxtTen.Size = New System.Drawing.Size(138, 35)
        Me.TxtTen.TabIndex = 541
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 293)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 22)
        Me.Label2.TabIndex = 544
        Me.Label2.Text = "50"
        '
        'TxtTwenty
        '
        Me.TxtTwenty.BackColor = System.Drawing.Color.White
        Me.TxtTwenty.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtTwenty.Location = New System.Drawing.Point(68, 243)
        Me.TxtTwenty.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtTwenty.Name = "TxtTwenty"
        Me.TxtTwenty.Size = New System.Drawing.Size(138, 35)
        Me.TxtTwenty.TabIndex = 543
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 247)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 22)
        Me.Label3.TabIndex = 546
        Me.Label3.Text = "20"
        '
        'TxtFifty
        '
        Me.TxtFifty.BackColor = System.Drawing.Color.White
        Me.TxtFifty.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtFifty.Location = New System.Drawing.Point(68, 287)
        Me.TxtFifty.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtFifty.Name = "TxtFifty"
        Me.TxtFifty.Size = New System.Drawing.Size(138, 35)
        Me.TxtFifty.TabIndex = 545
        '
        'TxtHundred
        '
        Me.TxtHundred.BackColor = System.Drawing.Color.White
        Me.TxtHundred.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtHundred.Location = New System.Drawing.Point(68, 331)
        Me.TxtHundred.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtHundred.Name = "TxtHundred"
        Me.TxtHundred.Size = New System.Drawing.Size(138, 35)
        Me.TxtHundred.TabIndex = 548
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 337)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 22)
        Me.Label4.TabIndex = 547
        Me.Label4.Text = "100"
        '
        'TxtTwoHundrd
        '
        Me.TxtTwoHundrd.BackColor = System.Drawing.Color.White
        Me.TxtTwoHundrd.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtTwoHundrd.Location = New System.Drawing.Point(68, 375)
        Me.TxtTwoHundrd.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtTwoHundrd.Name = "TxtTwoHundrd"
        Me.TxtTwoHundrd.Size = New System.Drawing.Size(138, 35)
        Me.TxtTwoHundrd.TabIndex = 550
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 381)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 22)
        Me.Label6.TabIndex = 549
        Me.Label6.Text = "200"
        '
        'TxtFiveHundrd
        '
        Me.TxtFiveHundrd.BackColor = System.Drawing.Color.White
        Me.TxtFiveHundrd.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtFiveHundrd.Location = New System.Drawing.Point(68, 418)
        Me.TxtFiveHundrd.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtFiveHundrd.Name = "TxtFiveHundrd"
        Me.TxtFiveHundrd.Size = New System.Drawing.Size(138, 35)
        Me.TxtFiveHundrd.TabIndex = 552
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 425)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 22)
        Me.Label7.TabIndex = 551
        Me.Label7.Text = "500"
        '
        'TxtTwoThousnd
        '
        Me.TxtTwoThousnd.BackColor = System.Drawing.Color.White
        Me.TxtTwoThousnd.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtTwoThousnd.Location = New System.Drawing.Point(68, 462)
        Me.TxtTwoThousnd.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtTwoThousnd.Name = "TxtTwoThousnd"
        Me.TxtTwoThousnd.Size = New System.Drawing.Size(138, 35)
        Me.TxtTwoThousnd.TabIndex = 554
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 471)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 22)
        Me.Label8.TabIndex = 553
        Me.Label8.Text = "2000"
        '
        'TxtTotal
        '
        Me.TxtTotal.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TxtTotal.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(383, 503)
        Me.TxtTotal.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(172, 39)
        Me.TxtTotal.TabIndex = 589
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("High Tower Text", 14.25!)
        Me.Label9.Location = New System.Drawing.Point(274, 515)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 22)
        Me.Label9.TabIndex = 555
        Me.Label9.Text = "TOTAL :"
        '
        'Txt2000
        '
        Me.Txt2000.BackColor = System.Drawing.Color.White
        Me.Txt2000.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt2000.Location = New System.Drawing.Point(383, 462)
        Me.Txt2000.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt2000.Name = "Txt2000"
        Me.Txt2000.ReadOnly = True
        Me.Txt2000.Size = New System.Drawing.Size(172, 35)
        Me.Txt2000.TabIndex = 588
        Me.Txt2000.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt500
        '
        Me.Txt500.BackColor = System.Drawing.Color.White
        Me.Txt500.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt500.Location = New System.Drawing.Point(383, 418)
        Me.Txt500.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt500.Name = "Txt500"
        Me.Txt500.ReadOnly = True
        Me.Txt500.Size = New System.Drawing.Size(172, 35)
        Me.Txt500.TabIndex = 587
        Me.Txt500.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt200
        '
        Me.Txt200.BackColor = System.Drawing.Color.White
        Me.Txt200.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt200.Location = New System.Drawing.Point(383, 375)
        Me.Txt200.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt200.Name = "Txt200"
        Me.Txt200.ReadOnly = True
        Me.Txt200.Size = New System.Drawing.Size(172, 35)
        Me.Txt200.TabIndex = 586
        Me.Txt200.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt100
        '
        Me.Txt100.BackColor = System.Drawing.Color.White
        Me.Txt100.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt100.Location = New System.Drawing.Point(383, 331)
        Me.Txt100.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt100.Name = "Txt100"
        Me.Txt100.ReadOnly = True
        Me.Txt100.Size = New System.Drawing.Size(172, 35)
        Me.Txt100.TabIndex = 585
        Me.Txt100.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt50
        '
        Me.Txt50.BackColor = System.Drawing.Color.White
        Me.Txt50.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt50.Location = New System.Drawing.Point(383, 287)
        Me.Txt50.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt50.Name = "Txt50"
        Me.Txt50.ReadOnly = True
        Me.Txt50.Size = New System.Drawing.Size(172, 35)
        Me.Txt50.TabIndex = 584
        Me.Txt50.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt20
        '
        Me.Txt20.BackColor = System.Drawing.Color.White
        Me.Txt20.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt20.Location = New System.Drawing.Point(383, 243)
        Me.Txt20.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt20.Name = "Txt20"
        Me.Txt20.ReadOnly = True
        Me.Txt20.Size = New System.Drawing.Size(172, 35)
        Me.Txt20.TabIndex = 583
        Me.Txt20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt10
        '
        Me.Txt10.BackColor = System.Drawing.Color.White
        Me.Txt10.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt10.Location = New System.Drawing.Point(383, 198)
        Me.Txt10.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt10.Name = "Txt10"
        Me.Txt10.ReadOnly = True
        Me.Txt10.Size = New System.Drawing.Size(172, 35)
        Me.Txt10.TabIndex = 582
        Me.Txt10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt5
        '
        Me.Txt5.BackColor = System.Drawing.Color.White
        Me.Txt5.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt5.Location = New System.Drawing.Point(383, 153)
        Me.Txt5.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt5.Name = "Txt5"
        Me.Txt5.ReadOnly = True
        Me.Txt5.Size = New System.Drawing.Size(172, 35)
        Me.Txt5.TabIndex = 581
        Me.Txt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.SlateGray
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(566, 50)
        Me.Panel1.TabIndex = 565
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Imprint MT Shadow", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label10.Location = New System.Drawing.Point(180, 11)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(184, 28)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "NOTE COUNT"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.SlateGray
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.BtnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 549)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(566, 57)
        Me.Panel2.TabIndex = 566
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Font = New System.Drawing.Font("High Tower Text", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button1.Location = New System.Drawing.Point(302, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 49)
        Me.Button1.TabIndex = 352
        Me.Button1.Text = "&CLEAR"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BtnClose.Font = New System.Drawing.Font("High Tower Text", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.BtnClose.Location = New System.Drawing.Point(432, 4)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(123, 49)
        Me.BtnClose.TabIndex = 351
        Me.BtnClose.Text = "&CLOSE"
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'Txt2
        '
        Me.Txt2.BackColor = System.Drawing.Color.White
        Me.Txt2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt2.Location = New System.Drawing.Point(383, 107)
        Me.Txt2.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt2.Name = "Txt2"
        Me.Txt2.ReadOnly = True
        Me.Txt2.Size = New System.Drawing.Size(172, 35)
        Me.Txt2.TabIndex = 580
        Me.Txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(28, 116)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(22, 22)
        Me.Label11.TabIndex = 568
        Me.Label11.Text = "2"
        '
        'TxtTwo
        '
        Me.TxtTwo.BackColor = System.Drawing.Color.White
        Me.TxtTwo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtTwo.Location = New System.Drawing.Point(68, 107)
        Me.TxtTwo.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtTwo.Name = "TxtTwo"
        Me.TxtTwo.Size = New System.Drawing.Size(138, 35)
        Me.TxtTwo.TabIndex = 2
        '
        'Txt1
        '
        Me.Txt1.BackColor = System.Drawing.Color.White
        Me.Txt1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Txt1.Location = New System.Drawing.Point(383, 62)
        Me.Txt1.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Txt1.Name = "Txt1"
        Me.Txt1.ReadOnly = True
        Me.Txt1.Size = New System.Drawing.Size(172, 35)
        Me.Txt1.TabIndex = 572
        Me.Txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Lucida Bright", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(28, 71)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 22)
        Me.Label12.TabIndex = 571
        Me.Label12.Text = "1"
        '
        'TxtOne
        '
        Me.TxtOne.BackColor = System.Drawing.Color.White
        Me.TxtOne.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtOne.Location = New System.Drawing.Point(68, 62)
        Me.TxtOne.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TxtOne.Name = "TxtOne"
        Me.TxtOne.Size = New System.Drawing.Size(138, 35)
        Me.TxtOne.TabIndex = 0
        '
        'NoteCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCoral
        Me.ClientSize = New System.Drawing.Size(566, 606)
        Me.Controls.Add(Me.Txt1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TxtOne)
        Me.Controls.Add(Me.Txt2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TxtTwo)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Txt2000)
        Me.Controls.Add(Me.Txt500)
        Me.Controls.Add(Me.Txt200)
        Me.Controls.Add(Me.Txt100)
        Me.Controls.Add(Me.Txt50)
        Me.Controls.Add(Me.Txt20)
        Me.Controls.Add(Me.Txt10)
        Me.Controls.Add(Me.Txt5)
        Me.Controls.Add(Me.TxtTotal)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TxtTwoThousnd)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtFiveHundrd)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtTwoHundrd)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtHundred)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtFifty)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtTwenty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtTen)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtFive)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NoteCount"
        Me.Text = "NOTE COUNT"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtFive As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtTen As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtTwenty As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtFifty As System.Windows.Forms.TextBox
    Friend WithEvents TxtHundred As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtTwoHundrd As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtFiveHundrd As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtTwoThousnd As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt2000 As System.Windows.Forms.TextBox
    Friend WithEvents Txt500 As System.Windows.Forms.TextBox
    Friend WithEvents Txt200 As System.Windows.Forms.TextBox
    Friend WithEvents Txt100 As System.Windows.Forms.TextBox
    Friend WithEvents Txt50 As System.Windows.Forms.TextBox
    Friend WithEvents Txt20 As System.Windows.Forms.TextBox
    Friend WithEvents Txt10 As System.Windows.Forms.TextBox
    Friend WithEvents Txt5 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Txt2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtTwo As System.Windows.Forms.TextBox
    Friend WithEvents Txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtOne As System.Windows.Forms.TextBox
End Class
