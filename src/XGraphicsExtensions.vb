Imports System.Runtime.CompilerServices
Imports PdfSharp.Drawing

' PDFsharp's XGraphics takes only its own brushes, pens, images and rectangles; the report code passes the
' System.Drawing ones, which these overloads convert.
Module XGraphicsExtensions
    ''' <summary>
    ''' Keeps the alpha channel, so a translucent System.Drawing colour stays translucent in the
    ''' PDF.
    ''' </summary>
    Private Function ToXColor(ByVal c As Color) As XColor
        Return XColor.FromArgb(c.A, c.R, c.G, c.B)
    End Function

    ''' <summary>
    ''' Only a SolidBrush keeps its colour; any other brush kind, such as a gradient or hatch, is
    ''' drawn solid black.
    ''' </summary>
    Private Function ToXBrush(ByVal brush As Brush) As XBrush
        Dim solid As SolidBrush = TryCast(brush, SolidBrush)
        Return New XSolidBrush(ToXColor(If(solid Is Nothing, Color.Black, solid.Color)))
    End Function

    ''' <summary>
    ''' Only colour and width carry over; the pen's dash style, caps and joins are not copied.
    ''' </summary>
    Private Function ToXPen(ByVal pen As Pen) As XPen
        Return New XPen(ToXColor(pen.Color), pen.Width)
    End Function

    <Extension()>
    Public Sub DrawString(ByVal gfx As XGraphics, ByVal s As String, ByVal font As XFont, ByVal brush As Brush, ByVal x As Double, ByVal y As Double)
        gfx.DrawString(s, font, ToXBrush(brush), x, y)
    End Sub

    <Extension()>
    Public Sub DrawRectangle(ByVal gfx As XGraphics, ByVal pen As Pen, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double)
        gfx.DrawRectangle(ToXPen(pen), x, y, width, height)
    End Sub

    ''' <summary>
    ''' The fill is already an XBrush and passes through unchanged; only the pen is converted.
    ''' </summary>
    <Extension()>
    Public Sub DrawRectangle(ByVal gfx As XGraphics, ByVal pen As Pen, ByVal brush As XBrush, ByVal rect As XRect)
        gfx.DrawRectangle(ToXPen(pen), brush, rect)
    End Sub

    ''' <summary>
    ''' The integer Rectangle coordinates widen to the doubles XGraphics takes.
    ''' </summary>
    <Extension()>
    Public Sub DrawRectangle(ByVal gfx As XGraphics, ByVal brush As Brush, ByVal rect As Rectangle)
        gfx.DrawRectangle(ToXBrush(brush), rect.X, rect.Y, rect.Width, rect.Height)
    End Sub

    <Extension()>
    Public Sub DrawLine(ByVal gfx As XGraphics, ByVal pen As Pen, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        gfx.DrawLine(ToXPen(pen), x1, y1, x2, y2)
    End Sub

    ''' <summary>
    ''' The image is re-encoded as PNG in memory, which keeps transparency, and XImage reads it
    ''' back.
    ''' </summary>
    <Extension()>
    Public Sub DrawImage(ByVal gfx As XGraphics, ByVal image As Image, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double)
        Dim ms As New System.IO.MemoryStream()
        image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        ' Save leaves the position at the end, so reading would otherwise find no data.
        ms.Position = 0
        gfx.DrawImage(XImage.FromStream(ms), x, y, width, height)
    End Sub
End Module
