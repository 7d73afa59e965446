' Stand-in for the commercial Spire.Pdf library, which no package registry serves.
' Only the members frmPDFProcess calls: load a PDF, stamp images onto its pages, save and close it, all through PDFsharp.
' SaveAsImage would need a PDF renderer: here it is a plain stand-in that returns a blank page-sized image.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf.IO

Namespace Spire.Pdf
    Public Class PdfDocument
        Private doc As PdfSharp.Pdf.PdfDocument
        Private ReadOnly pageList As New List(Of PdfPageBase)

        Public Sub LoadFromFile(ByVal fileName As String)
            doc = PdfReader.Open(fileName, PdfDocumentOpenMode.Modify)
            pageList.Clear()
            For Each p As PdfSharp.Pdf.PdfPage In doc.Pages
                pageList.Add(New PdfPageBase(p))
            Next
        End Sub

        Public ReadOnly Property Pages As List(Of PdfPageBase)
            Get
                Return pageList
            End Get
        End Property

        Public ReadOnly Property PageSettings As PdfPageSettings
            Get
                Return New PdfPageSettings With {.Width = CSng(doc.Pages(0).Width.Point), .Height = CSng(doc.Pages(0).Height.Point)}
            End Get
        End Property

        ' Stand-in: no renderer here, so the page comes back as a blank image of its size.
        Public Function SaveAsImage(ByVal pageIndex As Integer) As Image
            Dim p As PdfSharp.Pdf.PdfPage = doc.Pages(pageIndex)
            Dim bmp As New Bitmap(CInt(p.Width.Point), CInt(p.Height.Point))
            Using g As Global.System.Drawing.Graphics = Global.System.Drawing.Graphics.FromImage(bmp)
                g.Clear(Color.White)
            End Using
            Return bmp
        End Function

        Public Sub SaveToFile(ByVal fileName As String)
            For Each p As PdfPageBase In pageList
                p.Canvas.Close()
            Next
            doc.Save(fileName)
        End Sub

        Public Sub Close()
            For Each p As PdfPageBase In pageList
                p.Canvas.Close()
            Next
            doc.Dispose()
        End Sub
    End Class

    Public Class PdfPageSettings
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class PdfPageBase
        Public ReadOnly Canvas As Graphics.PdfCanvas

        Public Sub New(ByVal page As PdfSharp.Pdf.PdfPage)
            Canvas = New Graphics.PdfCanvas(page)
        End Sub
    End Class
End Namespace

Namespace Spire.Pdf.Graphics
    Public Class PdfImage
        Friend Img As XImage

        Public Shared Function FromImage(ByVal image As Image) As PdfImage
            Dim ms As New IO.MemoryStream()
            image.Save(ms, Imaging.ImageFormat.Png)
            ms.Position = 0
            Return New PdfImage With {.Img = XImage.FromStream(ms)}
        End Function
    End Class

    Public Class PdfCanvas
        Private ReadOnly page As PdfSharp.Pdf.PdfPage
        Private gfx As XGraphics

        Friend Sub New(ByVal page As PdfSharp.Pdf.PdfPage)
            Me.page = page
        End Sub

        ' x, y, width and height in points from the page's top left corner.
        Public Sub DrawImage(ByVal image As PdfImage, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
            If gfx Is Nothing Then gfx = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)
            gfx.DrawImage(image.Img, x, y, width, height)
        End Sub

        Friend Sub Close()
            If gfx IsNot Nothing Then gfx.Dispose()
            gfx = Nothing
        End Sub
    End Class
End Namespace
