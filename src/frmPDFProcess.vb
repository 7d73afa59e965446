Imports MySql.Data.MySqlClient
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Public Class frmPDFProcess
    Private Query1 As String
    ''' <summary>
    ''' SetHeaderNFooter wraps this field in Using, which disposes it, so it can be opened only in
    ''' that one call.
    ''' </summary>
    Private cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
    Private read1 As MySqlDataReader
    ''' <summary>
    ''' Filled from the database bytes, or Nothing when the column is null or no row comes back.
    ''' These are used only when no local image file exists.
    ''' </summary>
    Dim Header As System.IO.MemoryStream
    Dim Footer As System.IO.MemoryStream
    Dim PDFFileName As String = ""

    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made: set first in Load, the window is
        ' made a second time, which can hang while another child is maximized.
        MdiParent = mdiform
    End Sub

    Private Sub frmPDFProcess_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        Me.Left = 0
        Me.Top = 0
        ' Keeps the form left of Panel1 and above the status strip. For example, Panel1.Left of
        ' 1000 gives a width of 985.
        Me.Width = mdiform.Panel1.Left - 15
        Me.Height = mdiform.StatusStrip1.Top - 40
        ' Must run here, after InitializeComponent, because it fills the picture boxes and text
        ' boxes.
        SetHeaderNFooter()
    End Sub
    ''' <summary>
    ''' Kept in fields so the change handlers can dispose them. Image.FromFile holds the file open
    ''' until the image is disposed.
    ''' </summary>
    Dim img As Image
    Dim img1 As Image
    Private Sub LoadHeader()
        ' A local file takes precedence over the database image.
        If System.IO.File.Exists(Application.UserAppDataPath & "\" & "header.jpg") Then
            img = Image.FromFile(System.IO.Path.Combine(Application.UserAppDataPath, "header.jpg"))
            PicHeader.BackgroundImage = img
        Else
            If Not IsNothing(Header) Then
                PicHeader.BackgroundImage = Image.FromStream(Header)
            End If
        End If
        ' The setting holds "top|left|width|height". For example, "10|20|500|80" gives top 10,
        ' left 20, width 500 and height 80. A setting with fewer than four parts throws at the
        ' indexing below.
        Dim values() As String = My.Settings.HeaderImage.Split("|")
        txtHTop.Text = values(0)
        txtHLeft.Text = values(1)
        txtHWidth.Text = values(2)
        TxtHHeight.Text = values(3)

        ' The same values go into the drawing boxes as well, so both sets start equal. Later edits
        ' to one set do not reach the other.
        txtHeaderTop.Text = values(0)
        txtHeaderLeft.Text = values(1)
        txtHeaderWidth.Text = values(2)
        txtHeaderHeight.Text = values(3)

    End Sub

    Private Sub LoadFooter()
        If System.IO.File.Exists(Application.UserAppDataPath & "\" & "footer.jpg") Then
            img1 = Image.FromFile(System.IO.Path.Combine(Application.UserAppDataPath, "footer.jpg"))
            PicFooter.BackgroundImage = img1
        Else


            If Not IsNothing(Footer) Then
                PicFooter.BackgroundImage = Image.FromStream(Footer)
            End If
        End If
        ' Same "top|left|width|height" layout as HeaderImage, also with four parts required.
        Dim values() As String = My.Settings.FooterImage.Split("|")
        txtFTop.Text = values(0)
        txtFLeft.Text = values(1)
        txtFWidth.Text = values(2)
        txtFHeight.Text = values(3)

        txtFooterTop.Text = values(0)
        txtFooterLeft.Text = values(1)
        txtFooterWidth.Text = values(2)
        txtFooterHeight.Text = values(3)
    End Sub
    Private Sub SetHeaderNFooter()
        ' ClientID is used as the schema name. Backticks in it are doubled so the name stays one
        ' quoted identifier.
        Query1 = "SELECT `Header`, `Footer` FROM `" & Replace(mdiform.ClientID, "`", "``") & "`.`Client`;"
        Using cn1
            Try
                cn1.Open()
                Dim command As New MySqlCommand(Query1, cn1)
                read1 = command.ExecuteReader()
                If read1.HasRows = True Then
                    ' Each row overwrites Header and Footer, so only the last row's images are
                    ' kept.
                    Do While read1.Read()
                        If Not IsDBNull(read1("Header")) Then
                            Dim imgByte() As Byte = read1("Header")
                            Header = New System.IO.MemoryStream(imgByte)
                        Else
                            Header = Nothing
                        End If
                        If Not IsDBNull(read1("Footer")) Then
                            Dim imgByte() As Byte = read1("Footer")
                            Footer = New System.IO.MemoryStream(imgByte)
                        Else
                            Footer = Nothing
                        End If
                    Loop
                Else
                    Header = Nothing
                    Footer = Nothing
                End If
                cn1.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            End Try
        End Using
        ' Runs even after a failed query, so local files still load.
        LoadHeader()
        LoadFooter()
    End Sub

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        pnlSettings.Visible = True
        ' The panel is sized to cover the whole form.
        pnlSettings.Top = 0
        pnlSettings.Left = 0
        pnlSettings.Height = Me.Height
        pnlSettings.Width = Me.Width
    End Sub

    Private Sub btnHide_Click(sender As Object, e As EventArgs) Handles btnHide.Click
        pnlSettings.Visible = False
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnChangeHeader_Click(sender As Object, e As EventArgs) Handles btnChangeHeader.Click
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.Filter = "JPG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
        dlgOpen.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The background is cleared and the old image disposed to release header.jpg before
            ' CopyFile overwrites it. A still-open image would leave the file in use.
            PicHeader.BackgroundImage = Nothing
            If Not IsNothing(img) Then
                img.Dispose()
            End If
            My.Computer.FileSystem.CopyFile(dlgOpen.FileName, Application.UserAppDataPath + "\header.jpg", True)
            LoadHeader()
        Else
            Return
        End If
    End Sub

    Private Sub bthChangeFooter_Click(sender As Object, e As EventArgs) Handles bthChangeFooter.Click
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.Filter = "JPG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
        dlgOpen.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Same release of footer.jpg before it is overwritten as in the header handler.
            PicFooter.BackgroundImage = Nothing
            If Not IsNothing(img1) Then
                img1.Dispose()
            End If
            My.Computer.FileSystem.CopyFile(dlgOpen.FileName, Application.UserAppDataPath + "\footer.jpg", True)
            LoadFooter()
        Else
            Return
        End If
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' Written back in the same "top|left|width|height" order that LoadHeader and LoadFooter
        ' split.
        My.Settings.HeaderImage = txtHTop.Text & "|" & txtHLeft.Text & "|" & txtHWidth.Text & "|" & TxtHHeight.Text
        My.Settings.FooterImage = txtFTop.Text & "|" & txtFLeft.Text & "|" & txtFWidth.Text & "|" & txtFHeight.Text
        My.Settings.Save()
    End Sub

    Private Sub txtHTop_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHTop.KeyPress
        ' Lets through digits, control keys such as Backspace, and the minus sign, and blocks
        ' everything else. A decimal point is rejected, so values are whole numbers.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtHTop.
    ''' </summary>
    Private Sub txtHWidth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHWidth.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtHLeft_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHLeft.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtHHeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtHHeight.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter for the footer settings boxes.
    ''' </summary>
    Private Sub txtFTop_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFTop.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFWidth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFWidth.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFLeft_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFLeft.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFHeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFHeight.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnSelectPDF_Click(sender As Object, e As EventArgs) Handles btnSelectPDF.Click
        Dim dlgOpen As New OpenFileDialog
        ' Both extension cases are listed.
        dlgOpen.Filter = "PDF Fileses (*.pdf;*.PDF)|*.pdf;*.PDF"
        dlgOpen.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            PDFFileName = dlgOpen.FileName
        Else
            Return
        End If
        ' The preview is rendered as soon as a file is chosen.
        DisplayPDF()
    End Sub

    ''' <summary>
    ''' Loads the file fresh on every call and stamps only page 0 in memory. It renders that page to
    ''' a bitmap and never saves, so the file on disk is unchanged. With no file chosen it does
    ''' nothing.
    ''' </summary>
    Private Sub DisplayPDF()
        If Not PDFFileName = "" Then
            Dim pdf As New PdfDocument
            pdf.LoadFromFile(PDFFileName)

            Dim Himg As PdfImage = Nothing
            Dim Fimg As PdfImage = Nothing

            If Not IsNothing(PicHeader.BackgroundImage) Then
                ' Converted from the current backgrounds, so a changed image shows on the next
                ' refresh.
                Himg = PdfImage.FromImage(PicHeader.BackgroundImage)
            End If
            If Not IsNothing(PicFooter.BackgroundImage) Then
                Fimg = PdfImage.FromImage(PicFooter.BackgroundImage)
            End If

            Dim pageWidth As Single = pdf.PageSettings.Width
            Dim imageAspectRatio As Single = 80
            If Not IsNothing(Himg) Then
                If chkHeader.Checked = True Then
                    ' CSng parses the box text, with left and top as x and y. For example, left
                    ' 20, top 10, width 500 and height 80 draw a 500 by 80 image at (20, 10).
                    pdf.Pages(0).Canvas.DrawImage(Himg, CSng(txtHeaderLeft.Text), CSng(txtHeaderTop.Text), CSng(txtHeaderWidth.Text), CSng(txtHeaderHeight.Text))
                End If
            End If
            If Not IsNothing(Fimg) Then
                If chkFooter.Checked = True Then
                    pdf.Pages(0).Canvas.DrawImage(Fimg, CSng(txtFooterLeft.Text), CSng(txtFooterTop.Text), CSng(txtFooterWidth.Text), CSng(txtFooterHeight.Text))
                End If
            End If
            ' Renders page 0 after stamping, before the document is closed.
            Dim img As Image = pdf.SaveAsImage(0)
            pdf.Close()
            ' The new image is set before the old one is disposed, so the picture box never holds
            ' a disposed image.
            Dim oldImg As Image = picPreview.Image
            picPreview.Image = img
            If Not IsNothing(oldImg) Then
                oldImg.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same stamping as DisplayPDF but to every page. It writes the result to the
    ''' desktop under the source file name with a leading underscore; for example, report.pdf
    ''' becomes _report.pdf.
    ''' </summary>
    Private Sub btpConvert_Click(sender As Object, e As EventArgs) Handles btpConvert.Click
        If Not PDFFileName = "" Then
            Dim pdf As New PdfDocument
            pdf.LoadFromFile(PDFFileName)

            Dim Himg As PdfImage = Nothing
            Dim Fimg As PdfImage = Nothing

            If Not IsNothing(PicHeader.BackgroundImage) Then
                Himg = PdfImage.FromImage(PicHeader.BackgroundImage)
            End If
            If Not IsNothing(PicFooter.BackgroundImage) Then
                Fimg = PdfImage.FromImage(PicFooter.BackgroundImage)
            End If

            Dim pageWidth As Single = pdf.PageSettings.Width
            Dim imageAspectRatio As Single = 80
            ' Visits each page index from 0 to Count - 1.
            For x As Integer = 0 To pdf.Pages.Count - 1
                If Not IsNothing(Himg) Then
                    If chkHeader.Checked = True Then
                        ' Every page gets the same position, taken from the drawing boxes and not
                        ' the saved settings.
                        pdf.Pages(x).Canvas.DrawImage(Himg, CSng(txtHeaderLeft.Text), CSng(txtHeaderTop.Text), CSng(txtHeaderWidth.Text), CSng(txtHeaderHeight.Text))
                    End If
                End If
                If Not IsNothing(Fimg) Then
                    If chkFooter.Checked = True Then
                        pdf.Pages(x).Canvas.DrawImage(Fimg, CSng(txtFooterLeft.Text), CSng(txtFooterTop.Text), CSng(txtFooterWidth.Text), CSng(txtFooterHeight.Text))
                    End If
                End If
            Next
            ' The source file is left untouched; only the desktop copy carries the images.
            pdf.SaveToFile(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & "_" & System.IO.Path.GetFileName(PDFFileName))
            pdf.Close()
            MsgBox("PDF File saved to Desktop!", MsgBoxStyle.Information)
        Else
            MsgBox("Please Select The PDF File to Convert", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Same key filter for the drawing-position boxes used by DisplayPDF and btpConvert_Click.
    ''' </summary>
    Private Sub txtHeaderTop_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHeaderTop.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtHeaderLeft_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHeaderLeft.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtHeaderWidth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHeaderWidth.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtHeaderHeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHeaderHeight.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter for the footer drawing-position boxes.
    ''' </summary>
    Private Sub txtFooterTop_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFooterTop.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFooterLeft_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFooterLeft.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFooterWidth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFooterWidth.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFooterHeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFooterHeight.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Renders the preview again with the current boxes and check boxes, since editing them
        ' does not refresh it.
        DisplayPDF()
    End Sub

    Private Sub txtHeaderTop_TextChanged(sender As Object, e As EventArgs) Handles txtHeaderTop.TextChanged

    End Sub
End Class
