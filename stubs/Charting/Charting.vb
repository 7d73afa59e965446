' Stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization), which Mono ships only
' as a shell whose Chart throws NotImplementedException. Only the members jalmeTo's designers set and its code
' calls. The chart draws its series (line or filled area) over the X axis range, the custom labels under the
' axis, the title and the dashed annotation lines, on screen and in SaveImage.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum
    Public Enum DateTimeIntervalType
        Auto
        Number
        Years
        Months
        Weeks
        Days
        Hours
        Minutes
        Seconds
        Milliseconds
        NotSet
    End Enum
    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum
    Public Enum TextOrientation
        Auto
        Horizontal
        Rotated90
        Rotated270
        Stacked
    End Enum
    Public Enum SeriesChartType
        Point
        Line
        Spline
        Area
        SplineArea
        Column
    End Enum
    Public Enum ChartColorPalette
        None
        Bright
    End Enum

    ' A collection whose items can also be found by name, as Series("WBC").
    Public Class NamedCollection(Of T As ChartElement)
        Inherits Collection(Of T)
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                ' A missing name throws InvalidOperationException from First here, while the
                ' library's named collections throw ArgumentException.
                Return Me.First(Function(x) x.Name = name)
            End Get
        End Property
    End Class

    Public Class ChartElement
        Public Property Name As String = ""
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color = Color.Black
    End Class
    Public Class TickMark
        Inherits Grid
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property Size As Single = 1
    End Class
    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property IntervalOffset As Double
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
    End Class
    Public Class AxisScaleView
        Public Property SizeType As DateTimeIntervalType
    End Class
    Public Class StripLine
        Public Property IntervalOffset As Double
    End Class
    Public Class CustomLabel
        Public Property FromPosition As Double
        Public Property ToPosition As Double
        Public Property Text As String = ""
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Axis
        Public Property Crossing As Double
        Public Property Enabled As AxisEnabled
        Public Property IntervalType As DateTimeIntervalType
        Public Property IsLabelAutoFit As Boolean = True
        Public Property LabelAutoFitMaxFontSize As Integer = 10
        Public Property LogarithmBase As Double = 10
        Public Property Maximum As Double = Double.NaN
        Public Property Minimum As Double = Double.NaN
        Public Property MaximumAutoSize As Single
        Public Property TextOrientation As TextOrientation
        Public Property TitleAlignment As StringAlignment
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property ScaleView As New AxisScaleView
        Public ReadOnly Property StripLines As New Collection(Of StripLine)
        Public ReadOnly Property CustomLabels As New Collection(Of CustomLabel)
    End Class

    Public Class ChartArea
        Inherits ChartElement
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValue As Double
    End Class
    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Public Function AddXY(ByVal x As Object, ByVal y As Object) As Integer
            Add(New DataPoint With {.XValue = Val(x), .YValue = Val(y)})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Inherits ChartElement
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Color As Color = Color.Empty
        Public Property BackSecondaryColor As Color = Color.Empty
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Title
        Inherits ChartElement
        Public Property Text As String = ""
        Public Property Alignment As ContentAlignment = ContentAlignment.TopCenter
    End Class

    ' X, Y, Width and Height are in percent of the chart, as the designer places them.
    Public Class LineAnnotation
        Inherits ChartElement
        Public Property X As Double
        Public Property Y As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
        Public ReadOnly Property Series As New NamedCollection(Of Series)
        Public ReadOnly Property Titles As New NamedCollection(Of Title)
        Public ReadOnly Property Annotations As New NamedCollection(Of LineAnnotation)
        Public Property Palette As ChartColorPalette
        Public Property PaletteCustomColors As Color() = {}

        Public Sub New()
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Public Sub SaveImage(ByVal stream As IO.Stream, ByVal format As Imaging.ImageFormat)
            Using bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(bmp)
                    Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
                End Using
                bmp.Save(stream, format)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Private Sub Draw(ByVal g As Graphics, ByVal r As Rectangle)
            g.Clear(BackColor)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim plot As New RectangleF(r.Width * 0.05F, r.Height * 0.18F, r.Width * 0.9F, r.Height * 0.62F)
            For Each t As Title In Titles
                ' Every title is drawn at the top-left corner and Alignment is ignored, while the
                ' library places titles by their Alignment.
                g.DrawString(t.Text, Font, Brushes.Black, 2, 2)
            Next
            Dim x As Axis = If(ChartAreas.Count > 0, ChartAreas(0).AxisX, New Axis)
            Dim pts As List(Of DataPoint) = Series.SelectMany(Function(s) s.Points).ToList()
            Dim xMin As Double = If(Double.IsNaN(x.Minimum), If(pts.Count > 0, pts.Min(Function(p) p.XValue), 0), x.Minimum)
            Dim xMax As Double = If(Double.IsNaN(x.Maximum), If(pts.Count > 0, pts.Max(Function(p) p.XValue), 1), x.Maximum)
            If xMax <= xMin Then xMax = xMin + 1
            ' The Y scale always runs from 0 to the largest Y value (at least 1), and AxisY
            ' Minimum and Maximum are ignored, unlike the library, which honours them.
            Dim yMax As Double = If(pts.Count > 0, Math.Max(pts.Max(Function(p) p.YValue), 1), 1)
            Dim ToX As Func(Of Double, Single) = Function(v) CSng(plot.Left + (v - xMin) / (xMax - xMin) * plot.Width)
            Dim ToY As Func(Of Double, Single) = Function(v) CSng(plot.Bottom - v / yMax * plot.Height)
            Dim n As Integer = 0
            For Each s As Series In Series
                ' Palette is ignored here. A series without its own Color takes
                ' PaletteCustomColors in series order and falls back to black, while the library
                ' picks from its built-in palettes.
                Dim c As Color = If(s.Color.IsEmpty, If(PaletteCustomColors.Length > n, PaletteCustomColors(n), Color.Black), s.Color)
                n += 1
                If s.Points.Count < 2 Then Continue For
                Dim line() As PointF = s.Points.Select(Function(p) New PointF(ToX(p.XValue), ToY(p.YValue))).ToArray()
                ' Spline, Point and Column series are all drawn as straight polylines here, and
                ' SplineArea is filled as a straight-edged polygon, while the library draws
                ' curves, markers and bars.
                If s.ChartType = SeriesChartType.Area Or s.ChartType = SeriesChartType.SplineArea Then
                    Using b As New SolidBrush(c)
                        g.FillPolygon(b, line.Concat({New PointF(line.Last().X, plot.Bottom), New PointF(line(0).X, plot.Bottom)}).ToArray())
                    End Using
                Else
                    Using p As New Pen(c)
                        g.DrawLines(p, line)
                    End Using
                End If
            Next
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            For Each l As CustomLabel In x.CustomLabels
                Dim size As SizeF = g.MeasureString(l.Text, Font)
                Using b As New SolidBrush(l.ForeColor)
                    g.DrawString(l.Text, Font, b, ToX((l.FromPosition + l.ToPosition) / 2) - size.Width / 2, plot.Bottom + 2)
                End Using
            Next
            For Each a As LineAnnotation In Annotations
                Using p As New Pen(a.LineColor)
                    ' Only Dash is applied here, and DashDot, DashDotDot and Dot are drawn solid,
                    ' while the library draws each of these styles.
                    If a.LineDashStyle = ChartDashStyle.Dash Then p.DashStyle = DashStyle.Dash
                    g.DrawLine(p, CSng(r.Width * a.X / 100), CSng(r.Height * a.Y / 100), CSng(r.Width * (a.X + a.Width) / 100), CSng(r.Height * (a.Y + a.Height) / 100))
                End Using
            Next
        End Sub
    End Class
End Namespace
