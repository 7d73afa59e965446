' Stand-in for the commercial Spire.Barcode control, which no package registry serves.
' Only the members jalmeTo sets or calls. SaveToFile draws a real Code 128 barcode of Data through ZXing.Net.
Imports System.Windows.Forms
Imports ZXing

Namespace Spire.Barcode
    Public Enum CheckSumMode
        Auto = 0
        ForceEnable = 1
        ForceDisable = 2
    End Enum
End Namespace

Namespace Spire.Barcode.Forms
    Public Class BarCodeControl
        Inherits Control

        Public Property BarHeight As Single = 10
        Public Property BorderColor As Color = Color.White
        Public Property BorderWidth As Single = 1
        Public Property Data As String = ""
        Public Property Data2D As String = ""
        Public Property DpiX As Single = 96
        Public Property DpiY As Single = 96
        Public Property ImageHeight As Single
        Public Property ImageWidth As Single
        Public Property Rotate As Single
        Public Property ShowText As Boolean = True
        Public Property ShowTextOnBottom As Boolean = True
        Public Property SupSpace As Single
        Public Property TextFont As Font
        Public Property TopText As String = ""
        Public Property TopTextFont As Font
        Public Property UseChecksum As Spire.Barcode.CheckSumMode
        Public Property WideNarrowRatio As Single
        Public Property XYRatio As Single
        Public Property Y As Single

        ' Writes the barcode of Data as an image file (the format follows the file's extension, JPEG otherwise).
        Public Sub SaveToFile(ByVal fileName As String)
            Dim writer As New BarcodeWriter With {.Format = BarcodeFormat.CODE_128}
            writer.Options.Height = If(ShowText, 60, 50)
            writer.Options.Width = 240
            writer.Options.Margin = 4
            writer.Options.PureBarcode = Not ShowText
            Using bmp As Bitmap = writer.Write(Data)
                Select Case CInt(Rotate) Mod 360
                    Case 90 : bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 180 : bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 270 : bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
                End Select
                Dim ext As String = IO.Path.GetExtension(fileName).ToLowerInvariant()
                Dim fmt As Imaging.ImageFormat = If(ext = ".png", Imaging.ImageFormat.Png, If(ext = ".bmp", Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg))
                ' Through a file stream, so that the path is mapped as the program's other file access is.
                Using file As IO.FileStream = IO.File.Create(fileName)
                    bmp.Save(file, fmt)
                End Using
            End Using
        End Sub
    End Class
End Namespace
