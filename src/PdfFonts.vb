Imports System.Runtime.InteropServices
Imports PdfSharp.Fonts

''' <summary>
''' PDFsharp reads the bytes of a font through Windows' GDI, which Mono does not have. On Unix this resolver
''' gives it the TrueType file that fontconfig matches for the family and style, as the screen's fonts are matched.
''' </summary>
Public Class PdfFonts
    Implements IFontResolver

    <DllImport("libfontconfig.so.1")>
    Private Shared Function FcNameParse(ByVal name As String) As IntPtr
    End Function
    <DllImport("libfontconfig.so.1")>
    Private Shared Function FcConfigSubstitute(ByVal config As IntPtr, ByVal pattern As IntPtr, ByVal kind As Integer) As Integer
    End Function
    <DllImport("libfontconfig.so.1")>
    Private Shared Sub FcDefaultSubstitute(ByVal pattern As IntPtr)
    End Sub
    <DllImport("libfontconfig.so.1")>
    Private Shared Function FcFontMatch(ByVal config As IntPtr, ByVal pattern As IntPtr, ByRef result As Integer) As IntPtr
    End Function
    <DllImport("libfontconfig.so.1")>
    Private Shared Function FcPatternGetString(ByVal pattern As IntPtr, ByVal obj As String, ByVal n As Integer, ByRef s As IntPtr) As Integer
    End Function
    <DllImport("libfontconfig.so.1")>
    Private Shared Sub FcPatternDestroy(ByVal pattern As IntPtr)
    End Sub

    ''' <summary>
    ''' Called before a PDF is drawn; the resolver can be set once, before the first font.
    ''' </summary>
    Public Shared Sub Use()
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso GlobalFontSettings.FontResolver Is Nothing Then
            GlobalFontSettings.FontResolver = New PdfFonts()
        End If
    End Sub

    Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Return New FontResolverInfo(familyName & If(isBold, ":bold", "") & If(isItalic, ":italic", ""))
    End Function

    Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
        Dim pattern As IntPtr = FcNameParse(faceName & ":fontformat=TrueType")
        FcConfigSubstitute(IntPtr.Zero, pattern, 0)
        FcDefaultSubstitute(pattern)
        Dim result As Integer
        Dim match As IntPtr = FcFontMatch(IntPtr.Zero, pattern, result)
        Dim file As IntPtr
        FcPatternGetString(match, "file", 0, file)
        Dim path As String = Marshal.PtrToStringAnsi(file)
        FcPatternDestroy(match)
        FcPatternDestroy(pattern)
        Return IO.File.ReadAllBytes(path)
    End Function
End Class
