Imports PdfSharp.Fonts

' PDFsharp reads the bytes of a font through Windows GDI (GetDC, GetFontData), which Mono does not have. Where
' that is missing, this resolver hands PDFsharp the system's DejaVu Sans TrueType files instead, for every
' family a report asks for: the regular or bold file, with italic simulated.
Public Class PdfFontResolver
    Implements IFontResolver

    Private Const FontFolder As String = "/usr/share/fonts/truetype/dejavu/"

    ' Installs the resolver once, before the first XFont; on Windows PDFsharp keeps its own GDI fonts.
    Public Shared Sub Use()
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso GlobalFontSettings.FontResolver Is Nothing Then
            GlobalFontSettings.FontResolver = New PdfFontResolver()
        End If
    End Sub

    Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Return New FontResolverInfo(If(isBold, "DejaVuSans-Bold", "DejaVuSans"), False, isItalic)
    End Function

    Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes(FontFolder & faceName & ".ttf")
    End Function
End Class
