' Renders the lab report for the sample ID in TxtSid as an A4 PDF and saves it beside the
' executable or, when SaveOnly is True, on the Desktop. Patient, header, footer and signature data
' are loaded first. Then come a patient block with column headings, an optional blood-count
' section read from MySQL with three chart images, and the rows of DGW1 walked top to bottom. A
' single vertical cursor, Yfont, carries the layout through every section and is reset to TMargin
' + 105 whenever a page is added. Each finished page gets a signature block plus either a page
' label or the end-of-report line.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Imaging
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Math

Partial Public Class tech
    Inherits Form

    ''' <summary>
    ''' Drawing goes through PdfSharp's XGraphics, whose coordinates are points measured from the
    ''' top-left corner. A4 is about 595 by 842 points, which is why x positions stay under 600 and
    ''' bottom elements sit near 840 - BMargin. SaveOnly decides only the target folder and whether
    ''' a message box confirms the save; the layout is identical either way.
    ''' </summary>
    Private Sub PdfReport(ByVal SaveOnly As Boolean)

        PdfFonts.Use()
        Dim doc As PdfDocument = New PdfDocument()
        ' This sets document metadata only and is never drawn on a page.
        doc.Info.Title = "Created with EasyLab"
        Dim rptFontname As String = mdiform.rptFontname
        Dim rptFontsize As Integer = mdiform.rptFontsize
        Dim gfx As XGraphics
        Dim gfxPage As PdfPage
        Dim PageCount As Integer = 0
        ' The font names do not match their sizes, because every size is derived from
        ' mdiform.rptFontsize. With a size of 9, PdfFont9, PdfFont7b, PdfFont8ul, PdfFont8bu and
        ' PdfFont9i are 9 points. PdfFont7, PdfFont6 and PdfFont7I are 7 points, and PdfFont10 is
        ' 13.
        Dim PdfFont9 As XFont = New XFont(rptFontname, rptFontsize)
        Dim PdfFont7 As XFont = New XFont(rptFontname, rptFontsize - 2)
        Dim PdfFont6 As XFont = New XFont(rptFontname, rptFontsize - 2)
        Dim PdfFont7I As XFont = New XFont(rptFontname, rptFontsize - 2, FontStyle.Italic)
        Dim PdfFont7b As XFont = New XFont(rptFontname, rptFontsize, FontStyle.Bold)
        Dim PdfFont8ul As XFont = New XFont(rptFontname, rptFontsize, FontStyle.Underline)
        Dim PdfFont8bu As XFont = New XFont(rptFontname, rptFontsize, FontStyle.Bold Or FontStyle.Underline)
        Dim PdfFont9i As XFont = New XFont(rptFontname, rptFontsize, FontStyle.Italic)
        Dim PdfFont10 As XFont = New XFont(rptFontname, rptFontsize + 4)
        ' The first page is added before the TxtSid check, so an empty sample ID still saves a
        ' document with one blank page.
        gfxPage = doc.AddPage()
        gfxPage.Size = PageSize.A4
        gfx = XGraphics.FromPdfPage(gfxPage)
        PageCount += 1

        ' Every vertical position below is measured from these two shared fields. With TMargin
        ' 150, the header image fills y 0 to 135, the patient block starts at 150, the column
        ' headings sit at 225 and the first row of results at 255.
        TMargin = mdiform.PDFTopMargin
        BMargin = mdiform.PDFBottomMargin

        ' An empty sample ID skips all drawing and goes straight to the save code at NextLine.
        If TxtSid.Text <> "" Then

            ' These calls run before any drawing. Everything below reads shared fields such as
            ' CustomerName, cAge, Header, Footer, TechSign and TechDetails as they stand after
            ' these calls.
            SetCustomerDetails(TxtSid.Text)
            SetSignDetails()
            SetHeaderNFooter()
            ' The header and footer images are drawn only when ShowHead is True. TMargin and
            ' BMargin are reserved either way, so text positions do not shift when the images are
            ' hidden.
            If ShowHead = True Then
                If Not IsNothing(Header) Then
                    Using headImage As System.Drawing.Image = Image.FromStream(Header)
                        gfx.DrawImage(headImage, 0, 0, 600, TMargin - 15)
                    End Using
                End If
                If Not IsNothing(Footer) Then
                    Using footImage As System.Drawing.Image = Image.FromStream(Footer)
                        ' The footer is stretched to fill the band from 840 - BMargin down to 840.
                        ' For example, BMargin 60 gives a band from 780 to 840.
                        gfx.DrawImage(footImage, 0, 840 - BMargin, 600, BMargin)
                    End Using
                End If
            End If


            ' Only these four ResultStyle values draw a patient block; any other value leaves that
            ' area empty, though the column headings are still drawn. The "With Lines" variants
            ' differ from the plain ones only in the silver rules drawn between result rows
            ' further down.
            If mdiform.ResultStyle = "Normal" Or mdiform.ResultStyle = "Normal With Lines" Then
                gfx.DrawString("Name    ", PdfFont9, Brushes.Black, 35, TMargin)
                gfx.DrawString("Age/Sex ", PdfFont9, Brushes.Black, 35, TMargin + 15)
                gfx.DrawString("Doctor", PdfFont9, Brushes.Black, 35, TMargin + 30)
                gfx.DrawString("CID No", PdfFont9, Brushes.Black, 35, TMargin + 45)
                gfx.DrawString(":  " + CustomerName, PdfFont7b, Brushes.Black, 95, TMargin)
                gfx.DrawString(":  " + cAge + " / " + cSex, PdfFont9, Brushes.Black, 95, TMargin + 15)
                gfx.DrawString(":  " + DoctorName, PdfFont9, Brushes.Black, 95, TMargin + 30)
                gfx.DrawString("Sample Received On", PdfFont9, Brushes.Black, 310, TMargin)
                gfx.DrawString("Report Released On", PdfFont9, Brushes.Black, 310, TMargin + 15)
                gfx.DrawString(":  " + RegDate, PdfFont9, Brushes.Black, 420, TMargin)
                gfx.DrawString(":  " + ReportDate, PdfFont9, Brushes.Black, 420, TMargin + 15)
                gfx.DrawString(":  " + CustomerId, PdfFont7b, Brushes.Black, 95, TMargin + 45)
                ' ReadAllBytes throws if SampleID.jpg is missing from UserAppDataPath, and
                ' nothing here catches it, so no PDF is saved. The file is read through a stream
                ' because the image library does not map the backslash path. Every page header reads
                ' the file again.
                Dim sampleImage As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(System.Windows.Forms.Application.UserAppDataPath + "\SampleID.jpg")))
                gfx.DrawImage(sampleImage, 420, TMargin + 20, 140, 40)
                sampleImage.Dispose()
                ' File.Delete raises no error when the file does not exist, so this step never
                ' stops the report.
                File.Delete(System.Windows.Forms.Application.StartupPath + "\SampleID.jpg")
                ' These two rules bracket the column headings, which are drawn with their baseline
                ' at TMargin + 75.
                gfx.DrawLine(Pens.Black, 25, TMargin + 60, 570, TMargin + 60)
                gfx.DrawLine(Pens.Black, 25, TMargin + 80, 570, TMargin + 80)

            ElseIf mdiform.ResultStyle = "Elegant" Or mdiform.ResultStyle = "Elegant With Lines" Then
                ' The Elegant layout moves the SID to the first line and puts the CID in the
                ' right-hand column. It also draws the sample image as a narrow 25 by 65 strip at
                ' the left edge, starting 12 points above TMargin.
                gfx.DrawString("SID No   ", PdfFont9, Brushes.Black, 55, TMargin)
                gfx.DrawString("Name    ", PdfFont9, Brushes.Black, 55, TMargin + 15)
                gfx.DrawString("Age/Sex ", PdfFont9, Brushes.Black, 55, TMargin + 30)
                gfx.DrawString("Doctor", PdfFont9, Brushes.Black, 55, TMargin + 45)
                gfx.DrawString(":  " + TxtSid.Text, PdfFont7b, Brushes.Black, 95, TMargin)
                gfx.DrawString(":  " + CustomerName, PdfFont7b, Brushes.Black, 95, TMargin + 15)
                gfx.DrawString(":  " + cAge + " / " + cSex, PdfFont9, Brushes.Black, 95, TMargin + 30)
                gfx.DrawString(":  " + DoctorName, PdfFont9, Brushes.Black, 95, TMargin + 45)
                gfx.DrawString("Sample Received On", PdfFont9, Brushes.Black, 310, TMargin)
                gfx.DrawString("Report Released On", PdfFont9, Brushes.Black, 310, TMargin + 15)
                gfx.DrawString("CID No", PdfFont9, Brushes.Black, 310, TMargin + 30)
                gfx.DrawString(":  " + RegDate, PdfFont9, Brushes.Black, 420, TMargin)
                gfx.DrawString(":  " + ReportDate, PdfFont9, Brushes.Black, 420, TMargin + 15)
                gfx.DrawString(":  " + CustomerId, PdfFont7b, Brushes.Black, 420, TMargin + 30)
                Dim sampleImage As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(System.Windows.Forms.Application.UserAppDataPath + "\SampleID.jpg")))
                gfx.DrawImage(sampleImage, 25, TMargin - 12, 25, 65)
                sampleImage.Dispose()
                File.Delete(System.Windows.Forms.Application.StartupPath + "\SampleID.jpg")
                ' DrawRectangle with a brush fills the shape. This makes a silver band from x 25
                ' to 570 behind the headings, with a rule just under it at TMargin + 82.
                Dim rect As New Rectangle(25, TMargin + 60, 545, 20)
                gfx.DrawRectangle(Brushes.Silver, rect)
                gfx.DrawLine(Pens.Silver, 25, TMargin + 82, 570, TMargin + 82)
            End If

            ' The heading x positions are 40, 250 and 380. Grid values are drawn at 270 and ranges
            ' at 380, while the blood-count rows use 190 and 260.
            gfx.DrawString("Test Name", PdfFont7b, Brushes.Black, 40, TMargin + 75)
            gfx.DrawString("Observed Values", PdfFont7b, Brushes.Black, 250, TMargin + 75)
            gfx.DrawString("Normal Value ", PdfFont7b, Brushes.Black, 380, TMargin + 75)

            Dim ypos As Single = 0
            Dim Yfont As Single = 0
            Dim i As Integer = 0
            Dim YCode As String = Nothing


            Dim cCount As Integer = 5
            Dim YHead As String = ""
            ypos = 5
            ' Result rows start 30 points below the heading baseline.
            Yfont = TMargin + 105

            If mdiform.AutoCBC = "yes" Then
                'CBC
                Dim myCBCDB As New MySqlConnection("server=" + mdiform.IPAddress + ";Port=" + mdiform.MySQLPort + ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
                Try
                    Dim rcbc As MySqlDataReader
                    myCBCDB.Open()
                    ' Rows come back in the Order column's sequence, which fixes the print order.
                    ' It also fixes where the "DIFFERENTIAL COUNT" subheading appears, since that
                    ' is tied to the NEUT% row.
                    Dim myCBCsql As String = "SELECT `Value`,`Unit`,`Range` ,`TestCode` ,`Flag` ,`TestName`  FROM mispa.tests where SEQ=@SEQ Order by `Order` Asc;"
                    Dim mycbcCommand As New MySqlCommand(myCBCsql, myCBCDB)
                    mycbcCommand.Parameters.AddWithValue("@SEQ", TxtSid.Text)
                    rcbc = mycbcCommand.ExecuteReader
                    ' VB's And evaluates both sides, so CheckCBCBill runs even when the reader has
                    ' no rows. If either side is False, nothing from this section is drawn and the
                    ' grid rows continue on the first page.
                    If rcbc.HasRows And CheckCBCBill() = True Then
                        Dim MyHGB As Integer
                        Dim ESROK As Integer
                        ' These 20 points leave room for the section title. The title is drawn at
                        ' TMargin + 100 only after the loop, once the ESR value is known.
                        Yfont += 20
                        ' All three charts keep their points in a series named "WBC". Clearing
                        ' them here stops a previous sample's curves from carrying over when a
                        ' curve row is missing.
                        WBC.Series("WBC").Points.Clear()
                        PLT.Series("WBC").Points.Clear()
                        RBC.Series("WBC").Points.Clear()
                        Dim Graphx As Integer = 0
                        PageSE.Add(1)
                        Do While rcbc.Read()

                            If Trim(rcbc("TestCode")) = "WBC CURVE" Then
                                Dim aNum = Enumerable.Range(0, Trim(rcbc("Value")).Length \ 2).Select(Function(x) Trim(rcbc("Value")).Substring((x * 2), 2))
                                WBC.Series("WBC").Points.Clear()
                                ' Each non-empty part becomes a point whose x is its position in
                                ' the list. The counter also advances on empty parts, so "3;5;;7"
                                ' gives the points (0,3), (1,5) and (3,7).
                                Dim textSplit As Array = Trim(rcbc("Value")).Split(";")
                                Dim i1 As Integer = 0
                                For Each part As Object In textSplit
                                    If part <> "" Then
                                        WBC.Series("WBC").Points.AddXY(i1, part)
                                    End If
                                    i1 += 1
                                Next

                            ElseIf Trim(rcbc("TestCode")) = "RBC CURVE" Then
                                Dim aNum = Enumerable.Range(0, Trim(rcbc("Value")).Length \ 2).Select(Function(x) Trim(rcbc("Value")).Substring((x * 2), 2))
                                RBC.Series("WBC").Points.Clear()
                                Dim textSplit As Array = Trim(rcbc("Value")).Split(";")
                                Dim i1 As Integer = 0
                                For Each part As Object In textSplit
                                    If part <> "" Then
                                        RBC.Series("WBC").Points.AddXY(i1, part)
                                    End If
                                    i1 += 1
                                Next

                            ElseIf Trim(rcbc("TestCode")) = "PLT CURVE" Then
                                Dim aNum = Enumerable.Range(0, Trim(rcbc("Value")).Length \ 2).Select(Function(x) Trim(rcbc("Value")).Substring((x * 2), 2))
                                PLT.Series("WBC").Points.Clear()
                                Dim textSplit As Array = Trim(rcbc("Value")).Split(";")
                                Dim i1 As Integer = 0
                                For Each part As Object In textSplit
                                    If part <> "" Then
                                        PLT.Series("WBC").Points.AddXY(i1, part)
                                    End If
                                    i1 += 1
                                Next
                            ElseIf rcbc("TestCode") = "WBC THRESHOLDS" Then
                            ElseIf rcbc("TestCode") = "RBC THRESHOLDS" Then
                            ElseIf rcbc("TestCode") = "PLT THRESHOLDS" Then
                            ElseIf rcbc("TestCode") = "ALARMS" Then
                            ElseIf Trim(rcbc("TestCode")) = "ESR" Then
                                ' The value goes through Val, so an empty or non-numeric value
                                ' counts as 0. An ESR of 0, or no ESR row at all, hides the row
                                ' and drops "WITH ESR" from the title.
                                ESROK = Val(Trim(rcbc("Value")))
                                If ESROK <> 0 Then
                                    gfx.DrawString(Trim(rcbc("TestName")), PdfFont7b, Brushes.Black, 40, Yfont)
                                    ' Values are right-aligned so that they end at x 190. For
                                    ' example, a value 20 points wide starts at 170, and its unit
                                    ' follows at 195.
                                    gfx.DrawString(Trim(rcbc("Value")), PdfFont7b, Brushes.Black, 190 - gfx.MeasureString(Trim(rcbc("Value")), PdfFont7b).Width, Yfont)
                                    gfx.DrawString(Trim(rcbc("Unit")), PdfFont9, Brushes.Black, 195, Yfont)
                                    gfx.DrawString(Trim(rcbc("Range")), PdfFont9, Brushes.Black, 260, Yfont)
                                    Yfont += 20
                                End If
                            ElseIf Trim(rcbc("TestCode")) = "MXD%" Then
                                ' This row advances Yfont by 20 without drawing anything, leaving
                                ' a blank line in its place.
                                MyHGB = Yfont
                                Dim HGBR As Double = Val(Trim(rcbc("Value")))
                                Dim HGBU As String = Trim(rcbc("Unit"))
                                Dim HGBA As String = Trim(rcbc("Range"))
                                Yfont += 20
                            ElseIf Trim(rcbc("TestCode")) = "NEUT%" Then
                                ' The subheading and its extra 20 points go in immediately before
                                ' the NEUT% row.
                                gfx.DrawString("DIFFERENTIAL COUNT", PdfFont8ul, Brushes.Black, 40, Yfont)
                                Yfont += 20
                                gfx.DrawString(Trim(rcbc("TestName")), PdfFont9, Brushes.Black, 40, Yfont)
                                gfx.DrawString(Trim(rcbc("Value")), PdfFont9, Brushes.Black, 190 - gfx.MeasureString(Trim(rcbc("Value")), PdfFont9).Width, Yfont)
                                gfx.DrawString(Trim(rcbc("Unit")), PdfFont9, Brushes.Black, 195, Yfont)
                                gfx.DrawString(Trim(rcbc("Range")), PdfFont9, Brushes.Black, 260, Yfont)
                                Yfont += 20
                            ElseIf Trim(rcbc("TestCode")) = "WBC" Or Trim(rcbc("TestCode")) = "RBC" Or Trim(rcbc("TestCode")) = "PLT" Or Trim(rcbc("TestCode")) = "HGB" Then
                                'HGB
                                gfx.DrawString(Trim(rcbc("TestName")), PdfFont7b, Brushes.Black, 40, Yfont)
                                ' The four main counts get a bold name and value; their unit and
                                ' range use the regular font.
                                gfx.DrawString(Trim(rcbc("Value")), PdfFont7b, Brushes.Black, 190 - gfx.MeasureString(Trim(rcbc("Value")), PdfFont7b).Width, Yfont)
                                gfx.DrawString(Trim(rcbc("Unit")), PdfFont9, Brushes.Black, 195, Yfont)
                                gfx.DrawString(Trim(rcbc("Range")), PdfFont9, Brushes.Black, 260, Yfont)
                                Yfont += 20
                            ElseIf Trim(rcbc("TestCode")) = "MONO%" Then
                                ' Val turns an empty or non-numeric value into 0. Such a row is
                                ' left out entirely and takes no vertical space; the same rule
                                ' applies to BASO% and BAND%.
                                If Val(Trim(rcbc("Value"))) <> 0 Then
                                    Dim HGBR As Double = Val(Trim(rcbc("Value")))
                                    gfx.DrawString(Trim(rcbc("TestName")), PdfFont9, Brushes.Black, 40, Yfont)
                                    gfx.DrawString(Trim(rcbc("Value")), PdfFont9, Brushes.Black, 190 - gfx.MeasureString(Trim(rcbc("Value")), PdfFont9).Width, Yfont)
                                    gfx.DrawString(Trim(rcbc("Unit")), PdfFont9, Brushes.Black, 195, Yfont)
                                    gfx.DrawString(Trim(rcbc("Range")), PdfFont9, Brushes.Black, 260, Yfont)
                                    Yfont += 20
                                End If
                            ElseIf Trim(rcbc("TestCode")) = "BASO%" Then
                                If Val(Trim(rcbc("Value"))) <> 0 Then
                                    Dim HGBR As Double = Val(Trim(rcbc("Value")))
                                    gfx.DrawString(Trim(rcbc("TestName")), PdfFont9, Brushes.Black, 40, Yfont)
                                    gfx.DrawString(Trim(rcbc("Value")), PdfFont9, Brushes.Black, 190 - gfx.MeasureString(Trim(rcbc("Value")), PdfFont9).Width, Yfont)
                                    gfx.DrawString(Trim(rcbc("Unit")), PdfFont9, Brushes.Black, 195, Yfont)
                                    gfx.DrawString(Trim(rcbc("Range")), PdfFont9, Brushes.Black, 260, Yfont)
                                    Yfont += 20
                                End If
                            ElseIf Trim(rcbc("TestCode")) = "BAND%" Then
                                If Val(Trim(rcbc("Value"))) <> 0 Then
                                    Dim HGBR As Double = Val(Trim(rcbc("Value")))
                                    gfx.DrawString(Trim(rcbc("TestName")), PdfFont9, Brushes.Black, 40, Yfont)
                                    gfx.DrawString(Trim(rcbc("Value")), PdfFont9, Brushes.Black, 190 - gfx.MeasureString(Trim(rcbc("Value")), PdfFont9).Width, Yfont)
                                    gfx.DrawString(Trim(rcbc("Unit")), PdfFont9, Brushes.Black, 195, Yfont)
                                    gfx.DrawString(Trim(rcbc("Range")), PdfFont9, Brushes.Black, 260, Yfont)
                                    Yfont += 20
                                End If
                            Else
                                ' Any other test code prints as a regular row with the same column
                                ' positions.
                                gfx.DrawString(Trim(rcbc("TestName")), PdfFont9, Brushes.Black, 40, Yfont)
                                gfx.DrawString(Trim(rcbc("Value")), PdfFont9, Brushes.Black, 190 - gfx.MeasureString(Trim(rcbc("Value")), PdfFont9).Width, Yfont)
                                gfx.DrawString(Trim(rcbc("Unit")), PdfFont9, Brushes.Black, 195, Yfont)
                                gfx.DrawString(Trim(rcbc("Range")), PdfFont9, Brushes.Black, 260, Yfont)
                                Yfont += 20
                            End If
                        Loop
                        ' This extra space is replaced by the reset to TMargin + 105 when a grid
                        ' page follows.
                        Yfont += 30
                        Dim WBCImage As MemoryStream = New MemoryStream()
                        ' Each chart is rendered to PNG in memory and placed at a fixed spot: x
                        ' 400, y 230, 370 and 520, 166 by 108 points. These positions do not
                        ' depend on TMargin or Yfont. The stream and bitmap are disposed once the
                        ' image has been drawn.
                        WBC.SaveImage(WBCImage, ImageFormat.Png)
                        Dim w1Source As Bitmap = New Bitmap(WBCImage)
                        gfx.DrawImage(w1Source, 400, 230, 166, 108)
                        w1Source.Dispose()
                        WBCImage.Dispose()
                        Dim RBCImage As MemoryStream = New MemoryStream()
                        RBC.SaveImage(RBCImage, ImageFormat.Png)
                        Dim w2Source As Bitmap = New Bitmap(RBCImage)
                        gfx.DrawImage(w2Source, 400, 370, 166, 108)
                        w2Source.Dispose()
                        RBCImage.Dispose()
                        Dim PLTImage As MemoryStream = New MemoryStream()
                        PLT.SaveImage(PLTImage, ImageFormat.Png)
                        Dim w3Source As Bitmap = New Bitmap(PLTImage)
                        gfx.DrawImage(w3Source, 400, 520, 166, 108)
                        w3Source.Dispose()
                        PLTImage.Dispose()
                        ' ESROK is still 0 when no ESR row was read or its value came out as 0. In
                        ' that case the title leaves out the ESR part.
                        If ESROK = 0 Then
                            gfx.DrawString("COMPLETE BLOOD COUNT", PdfFont8bu, Brushes.Black, 40, TMargin + 100)
                        Else
                            gfx.DrawString("COMPLETE BLOOD COUNT WITH ESR", PdfFont8bu, Brushes.Black, 40, TMargin + 100)
                        End If

                        ' When PageNumber equals TotalPages, the page gets no "Page x of y" label.
                        ' Otherwise the label is drawn, but only if TotalPages is not 0.
                        If PageNumber = TotalPages Then
                            Dim MyXpos
                            ' TechDetails must contain at least one carriage return, because
                            ' element 1 of the split is read. The wider of the two lines is
                            ' right-aligned to x 520. For example, widths 80 and 120 give MyXpos
                            ' 400, and the second line is drawn 10 points further left.
                            If gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width > gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width Then
                                MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width
                            Else
                                MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width
                            End If
                            If Not IsNothing(TechSign) Then
                                ' The signature image is 55 points tall, ending at 835 - BMargin
                                ' where the name line starts. With BMargin 60 it fills 720 to 775,
                                ' the two text lines sit at 775 and 785, and the footer begins at
                                ' 780.
                                gfx.DrawImage(Image.FromStream(TechSign), MyXpos, 780 - BMargin, 100, 55)
                            End If
                            gfx.DrawString(TechDetails.Split(vbCr)(0), PdfFont9, Brushes.Black, MyXpos, 835 - BMargin)
                            gfx.DrawString(TechDetails.Split(vbCr)(1), PdfFont9, Brushes.Black, MyXpos - 10, 845 - BMargin)
                        Else
                            Dim MyXpos
                            If gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width > gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width Then
                                MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width
                            Else
                                MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width
                            End If
                            If Not IsNothing(TechSign) Then
                                gfx.DrawImage(Image.FromStream(TechSign), MyXpos, 780 - BMargin, 100, 55)
                            End If
                            gfx.DrawString(TechDetails.Split(vbCr)(0), PdfFont9, Brushes.Black, MyXpos, 835 - BMargin)
                            gfx.DrawString(TechDetails.Split(vbCr)(1), PdfFont9, Brushes.Black, MyXpos - 10, 845 - BMargin)
                            If TotalPages <> 0 Then
                                gfx.DrawString("Page " & PageCount & " of " & TotalPages, PdfFont6, Brushes.Black, 240, 830 - BMargin)
                            End If
                        End If

                        ' With no grid rows, the jump saves a document that holds only the
                        ' blood-count page. Leaving the Try this way skips Close, but the Finally
                        ' block still disposes the connection.
                        If DGW1.Rows.Count = 0 Then GoTo NextLine

                        ' The grid always starts on a fresh page after the blood-count section.
                        ' That page repeats the header, patient block and column headings.
                        gfxPage = doc.AddPage()
                        gfxPage.Size = PageSize.A4
                        gfx = XGraphics.FromPdfPage(gfxPage)
                        PageCount += 1
                        If ShowHead = True Then
                            If Not IsNothing(Header) Then
                                gfx.DrawImage(Image.FromStream(Header), 0, 0, 600, TMargin - 15)
                            End If
                            If Not IsNothing(Footer) Then
                                gfx.DrawImage(Image.FromStream(Footer), 0, 840 - BMargin, 600, BMargin)
                            End If
                        End If

                        If mdiform.ResultStyle = "Normal" Or mdiform.ResultStyle = "Normal With Lines" Then
                            gfx.DrawString("Name    ", PdfFont9, Brushes.Black, 35, TMargin)
                            gfx.DrawString("Age/Sex ", PdfFont9, Brushes.Black, 35, TMargin + 15)
                            gfx.DrawString("Doctor", PdfFont9, Brushes.Black, 35, TMargin + 30)
                            ' On continuation pages the Normal layout shows the SID under "SID
                            ' NO". The first page instead shows CustomerId under "CID No".
                            gfx.DrawString("SID NO ", PdfFont9, Brushes.Black, 35, TMargin + 45)
                            gfx.DrawString(":  " + CustomerName, PdfFont7b, Brushes.Black, 95, TMargin)
                            gfx.DrawString(":  " + cAge + " / " + cSex, PdfFont9, Brushes.Black, 95, TMargin + 15)
                            gfx.DrawString(":  " + DoctorName, PdfFont9, Brushes.Black, 95, TMargin + 30)
                            gfx.DrawString("Sample Received On", PdfFont9, Brushes.Black, 310, TMargin)
                            gfx.DrawString("Report Released On", PdfFont9, Brushes.Black, 310, TMargin + 15)
                            gfx.DrawString(":  " + RegDate, PdfFont9, Brushes.Black, 420, TMargin)
                            gfx.DrawString(":  " + ReportDate, PdfFont9, Brushes.Black, 420, TMargin + 15)
                            gfx.DrawString(":  " + TxtSid.Text, PdfFont7b, Brushes.Black, 95, TMargin + 45)
                            Dim sampleImage As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(System.Windows.Forms.Application.UserAppDataPath + "\SampleID.jpg")))
                            gfx.DrawImage(sampleImage, 420, TMargin + 20, 140, 40)
                            sampleImage.Dispose()
                            File.Delete(System.Windows.Forms.Application.StartupPath + "\SampleID.jpg")
                            gfx.DrawLine(Pens.Black, 25, TMargin + 60, 570, TMargin + 60)
                            gfx.DrawLine(Pens.Black, 25, TMargin + 80, 570, TMargin + 80)

                        ElseIf mdiform.ResultStyle = "Elegant" Or mdiform.ResultStyle = "Elegant With Lines" Then
                            gfx.DrawString("SID No   ", PdfFont9, Brushes.Black, 55, TMargin)
                            gfx.DrawString("Name    ", PdfFont9, Brushes.Black, 55, TMargin + 15)
                            gfx.DrawString("Age/Sex ", PdfFont9, Brushes.Black, 55, TMargin + 30)
                            gfx.DrawString("Doctor", PdfFont9, Brushes.Black, 55, TMargin + 45)
                            gfx.DrawString(":  " + TxtSid.Text, PdfFont7b, Brushes.Black, 95, TMargin)
                            gfx.DrawString(":  " + CustomerName, PdfFont7b, Brushes.Black, 95, TMargin + 15)
                            gfx.DrawString(":  " + cAge + " / " + cSex, PdfFont9, Brushes.Black, 95, TMargin + 30)
                            gfx.DrawString(":  " + DoctorName, PdfFont9, Brushes.Black, 95, TMargin + 45)
                            gfx.DrawString("Sample Received On", PdfFont9, Brushes.Black, 310, TMargin)
                            gfx.DrawString("Report Released On", PdfFont9, Brushes.Black, 310, TMargin + 15)
                            gfx.DrawString("CID No", PdfFont9, Brushes.Black, 310, TMargin + 30)
                            gfx.DrawString(":  " + RegDate, PdfFont9, Brushes.Black, 420, TMargin)
                            gfx.DrawString(":  " + ReportDate, PdfFont9, Brushes.Black, 420, TMargin + 15)
                            gfx.DrawString(":  " + CustomerId, PdfFont7b, Brushes.Black, 420, TMargin + 30)
                            Dim sampleImage As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(System.Windows.Forms.Application.UserAppDataPath + "\SampleID.jpg")))
                            gfx.DrawImage(sampleImage, 25, TMargin - 12, 25, 65)
                            sampleImage.Dispose()
                            File.Delete(System.Windows.Forms.Application.StartupPath + "\SampleID.jpg")
                            Dim rect As New Rectangle(25, TMargin + 60, 545, 20)
                            gfx.DrawRectangle(Brushes.Silver, rect)
                            gfx.DrawLine(Pens.Silver, 25, TMargin + 82, 570, TMargin + 82)
                        End If
                        gfx.DrawString("Test Name", PdfFont7b, Brushes.Black, 40, TMargin + 75)
                        gfx.DrawString("Observed Values", PdfFont7b, Brushes.Black, 250, TMargin + 75)
                        gfx.DrawString("Normal Value ", PdfFont7b, Brushes.Black, 380, TMargin + 75)
                        ' The cursor is reset so that grid rows start below the new page's
                        ' headings.
                        Yfont = TMargin + 105
                    End If
                    myCBCDB.Close()

                Catch myerror As MySqlException
                    ' Only MySqlException is handled here. Retry builds the report again; Cancel
                    ' leaves out the CBC section while the grid rows are still printed.
                    If MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = DialogResult.Retry Then
                        PdfReport(SaveOnly)
                        ' The retried call builds and saves its own document. Exiting here stops
                        ' this partly drawn document from also being saved.
                        Exit Sub
                    End If
                Finally
                    myCBCDB.Dispose()
                End Try

            End If

            ' The loop variable A can be moved forward inside the loop by the culture handling.
            ' Rows inside a culture block are therefore drawn only by that block and never as
            ' ordinary rows.
            For A = 0 To DGW1.Rows.Count - 1

                Dim CainY As Integer
                ' Column 9 codes G40 to G44 mark the first row of a culture block. The block is
                ' laid out from fixed offsets relative to that row.
                If mdiform.EnableCulture = "yes" Then
                    Dim findty As String = DGW1.Rows(A).Cells(9).Value
                    If DGW1.Rows(A).Cells(9).Value = "G40" Or _
                        DGW1.Rows(A).Cells(9).Value = "G41" Or _
                        DGW1.Rows(A).Cells(9).Value = "G42" Or _
                        DGW1.Rows(A).Cells(9).Value = "G43" Or _
                        DGW1.Rows(A).Cells(9).Value = "G44" Then
                        CainY = A
                        ' After this call, BiogramStart is used as an offset from CainY and
                        ' CultureEnd as an absolute row index, both as shared fields.
                        FindEnd(DGW1.Rows(A).Cells(9).Value)
                        gfx.DrawString(DGW1.Rows(CainY).Cells(1).Value, PdfFont8bu, Brushes.Black, 35, Yfont)
                        Yfont += 35
                        ' An empty value two rows below the block's first row selects the short
                        ' form. In that form, only row CainY + 1 is printed, and its value is
                        ' split on commas.
                        If DGW1.Rows(CainY + 2).Cells(2).Value = "" Then
                            Yfont += 10
                            gfx.DrawString(DGW1.Rows(CainY + 1).Cells(1).Value, PdfFont9, Brushes.Black, 35, Yfont)
                            gfx.DrawString(":", PdfFont7b, Brushes.Black, 200, Yfont)
                            ' Only elements 0 and 2 of the comma-split value are drawn. For
                            ' example, "a,b,c" prints "a" and then "c" 15 points below it, while
                            ' "a,b" prints just "a".
                            gfx.DrawString(DGW1.Rows(CainY + 1).Cells(2).Value.ToString().Split(",")(0), PdfFont7b, Brushes.Black, 240, Yfont)
                            If DGW1.Rows(CainY + 1).Cells(2).Value.ToString().Split(",").Count() > 2 Then
                                gfx.DrawString(DGW1.Rows(CainY + 1).Cells(2).Value.ToString().Split(",")(2), PdfFont7b, Brushes.Black, 240, Yfont + 15)
                            End If

                        Else
                            ' The rows between the block's first row and the biogram heading print
                            ' as name, colon, then value followed by column 4.
                            For Ja = CainY + 1 To CainY + BiogramStart - 1
                                gfx.DrawString(DGW1.Rows(Ja).Cells(1).Value, PdfFont9, Brushes.Black, 35, Yfont)
                                gfx.DrawString(":", PdfFont7b, Brushes.Black, 200, Yfont)
                                gfx.DrawString(DGW1.Rows(Ja).Cells(2).Value & " " & DGW1.Rows(Ja).Cells(4).Value, PdfFont7b, Brushes.Black, 250, Yfont)
                                Yfont += 20
                            Next
                            Dim HS As New ArrayList
                            Dim MS As New ArrayList
                            Dim RS As New ArrayList

                            ' Rows after the biogram heading up to CultureEnd are sorted by their
                            ' column 2 code into three lists. Rows with any other code are
                            ' dropped.
                            For Mya = CainY + BiogramStart + 1 To CultureEnd
                                If DGW1.Rows(Mya).Cells(2).Value = "HS" Then
                                    HS.Add(DGW1.Rows(Mya).Cells(1).Value & " " & DGW1.Rows(Mya).Cells(4).Value)
                                End If
                                If DGW1.Rows(Mya).Cells(2).Value = "MS" Then
                                    MS.Add(DGW1.Rows(Mya).Cells(1).Value & " " & DGW1.Rows(Mya).Cells(4).Value)
                                End If
                                If DGW1.Rows(Mya).Cells(2).Value = "RS" Then
                                    RS.Add(DGW1.Rows(Mya).Cells(1).Value & " " & DGW1.Rows(Mya).Cells(4).Value)
                                End If
                            Next

                            ' The biogram heading and the three column titles are drawn only when
                            ' at least one row was classified.
                            If HS.Count > 0 Or MS.Count > 0 Or RS.Count > 0 Then
                                gfx.DrawString(DGW1.Rows(CainY + BiogramStart).Cells(1).Value, PdfFont8bu, Brushes.Black, 35, Yfont)
                                Yfont += 20
                                gfx.DrawString("Sensitive", PdfFont8bu, Brushes.Black, 35, Yfont)
                                gfx.DrawString("Moderately Sensitive", PdfFont8bu, Brushes.Black, 200, Yfont)
                                gfx.DrawString("Resistant", PdfFont8bu, Brushes.Black, 360, Yfont)
                                Yfont += 20
                                ' All three lists start at the same y, so they form side-by-side
                                ' columns at x 35, 200 and 360, with entries 20 points apart.
                                Dim FF As Integer = Yfont
                                For Each MyHS In HS
                                    gfx.DrawString(MyHS, PdfFont9, Brushes.Black, 35, FF)
                                    FF += 20
                                Next
                                FF = Yfont
                                For Each MyMS In MS
                                    gfx.DrawString(MyMS, PdfFont9, Brushes.Black, 200, FF)
                                    FF += 20
                                Next
                                FF = Yfont
                                For Each MyRS In RS
                                    gfx.DrawString(MyRS, PdfFont9, Brushes.Black, 360, FF)
                                    FF += 20
                                Next
                                ' The cursor moves by the longest list times 25. For example,
                                ' lists of 3, 1 and 5 entries advance Yfont by 125.
                                Dim xList = New List(Of Integer)(New Integer() {HS.Count, MS.Count, RS.Count})
                                Yfont += xList.Max() * 25
                            End If

                        End If

                        ' When rows follow the block, A jumps to the first of them. The rest of
                        ' this pass draws that row, and Next then moves on. For example,
                        ' CultureEnd 12 with 20 rows draws row 13 here and continues at 14.
                        If DGW1.Rows.Count - 1 > CultureEnd Then
                            A = CultureEnd + 1
                        Else
                            ' When the block reaches the last grid row, the page is closed here
                            ' and the jump skips the closing block after the loop.
                            If PageNumber = TotalPages Then
                                Dim MyXpos
                                If gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width > gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width Then
                                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width
                                Else
                                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width
                                End If
                                If Not IsNothing(TechSign) Then
                                    gfx.DrawImage(Image.FromStream(TechSign), MyXpos, 780 - BMargin, 100, 55)
                                End If
                                gfx.DrawString(TechDetails.Split(vbCr)(0), PdfFont9, Brushes.Black, MyXpos, 835 - BMargin)
                                gfx.DrawString(TechDetails.Split(vbCr)(1), PdfFont9, Brushes.Black, MyXpos - 10, 845 - BMargin)
                                gfx.DrawString("***End of Report***", PdfFont7b, Brushes.Black, Convert.ToSingle(gfx.PageSize.Width / 2 - gfx.MeasureString("***End of Report***", PdfFont7b).Width / 2), Yfont + 30)
                            Else
                                Dim MyXpos
                                If gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width > gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width Then
                                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width
                                Else
                                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width
                                End If
                                If Not IsNothing(TechSign) Then
                                    gfx.DrawImage(Image.FromStream(TechSign), MyXpos, 780 - BMargin, 100, 55)
                                End If
                                gfx.DrawString(TechDetails.Split(vbCr)(0), PdfFont9, Brushes.Black, MyXpos, 835 - BMargin)
                                gfx.DrawString(TechDetails.Split(vbCr)(1), PdfFont9, Brushes.Black, MyXpos - 10, 845 - BMargin)

                                If TotalPages <> 0 Then
                                    gfx.DrawString("Page " & PageCount & " of " & TotalPages, PdfFont6, Brushes.Black, 240, 830 - BMargin)
                                End If

                            End If
                            GoTo NextLine
                        End If
                    End If
                End If

                ' The break is tested before the current row is drawn, so the triggering row lands
                ' at the top of the new page. Because Contains("NP") matches anywhere in column 3,
                ' any flag text containing those letters also forces a break. With BMargin 60,
                ' overflow triggers once Yfont passes 680.
                If DGW1.Rows(A).Cells(3).Value = "NewPage" Or DGW1.Rows(A).Cells(3).Value.contains("NP") Or DGW1.Rows(A).Cells(1).Value = "PAGE BREAK" Or Yfont > 740 - BMargin Then
                    ' Unlike the other page endings, the signature and page label on the outgoing
                    ' page are drawn only when TotalPages is not 0.
                    If TotalPages <> 0 Then
                        Dim MyXpos
                        If gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width > gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width Then
                            MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width
                        Else
                            MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width
                        End If
                        If Not IsNothing(TechSign) Then
                            gfx.DrawImage(Image.FromStream(TechSign), MyXpos, 780 - BMargin, 100, 55)
                        End If
                        gfx.DrawString(TechDetails.Split(vbCr)(0), PdfFont9, Brushes.Black, MyXpos, 835 - BMargin)
                        gfx.DrawString(TechDetails.Split(vbCr)(1), PdfFont9, Brushes.Black, MyXpos - 10, 845 - BMargin)
                        gfx.DrawString("Page " & PageCount & " of " & TotalPages, PdfFont6, Brushes.Black, 240, 830 - BMargin)
                    End If
                    gfxPage = doc.AddPage()
                    ' Clearing YHead makes the current group heading print again on the new page.
                    YHead = ""
                    gfxPage.Size = PageSize.A4
                    gfx = XGraphics.FromPdfPage(gfxPage)
                    PageCount += 1
                    If ShowHead = True Then
                        If Not IsNothing(Header) Then
                            gfx.DrawImage(Image.FromStream(Header), 0, 0, 600, TMargin - 15)
                        End If
                        If Not IsNothing(Footer) Then
                            gfx.DrawImage(Image.FromStream(Footer), 0, 840 - BMargin, 600, BMargin)
                        End If
                    End If

                    If mdiform.ResultStyle = "Normal" Or mdiform.ResultStyle = "Normal With Lines" Then
                        gfx.DrawString("Name    ", PdfFont9, Brushes.Black, 35, TMargin)
                        gfx.DrawString("Age/Sex ", PdfFont9, Brushes.Black, 35, TMargin + 15)
                        gfx.DrawString("Doctor", PdfFont9, Brushes.Black, 35, TMargin + 30)
                        gfx.DrawString("SID NO ", PdfFont9, Brushes.Black, 35, TMargin + 45)
                        gfx.DrawString(":  " + CustomerName, PdfFont7b, Brushes.Black, 95, TMargin)
                        gfx.DrawString(":  " + cAge + " / " + cSex, PdfFont9, Brushes.Black, 95, TMargin + 15)
                        gfx.DrawString(":  " + DoctorName, PdfFont9, Brushes.Black, 95, TMargin + 30)
                        gfx.DrawString("Sample Received On", PdfFont9, Brushes.Black, 310, TMargin)
                        gfx.DrawString("Report Released On", PdfFont9, Brushes.Black, 310, TMargin + 15)
                        gfx.DrawString(":  " + RegDate, PdfFont9, Brushes.Black, 420, TMargin)
                        gfx.DrawString(":  " + ReportDate, PdfFont9, Brushes.Black, 420, TMargin + 15)
                        gfx.DrawString(":  " + TxtSid.Text, PdfFont7b, Brushes.Black, 95, TMargin + 45)
                        Dim sampleImage As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(System.Windows.Forms.Application.UserAppDataPath + "\SampleID.jpg")))
                        gfx.DrawImage(sampleImage, 420, TMargin + 20, 140, 40)
                        sampleImage.Dispose()
                        File.Delete(System.Windows.Forms.Application.StartupPath + "\SampleID.jpg")
                        gfx.DrawLine(Pens.Black, 25, TMargin + 60, 570, TMargin + 60)
                        gfx.DrawLine(Pens.Black, 25, TMargin + 80, 570, TMargin + 80)

                    ElseIf mdiform.ResultStyle = "Elegant" Or mdiform.ResultStyle = "Elegant With Lines" Then
                        gfx.DrawString("SID No   ", PdfFont9, Brushes.Black, 55, TMargin)
                        gfx.DrawString("Name    ", PdfFont9, Brushes.Black, 55, TMargin + 15)
                        gfx.DrawString("Age/Sex ", PdfFont9, Brushes.Black, 55, TMargin + 30)
                        gfx.DrawString("Doctor", PdfFont9, Brushes.Black, 55, TMargin + 45)
                        gfx.DrawString(":  " + TxtSid.Text, PdfFont7b, Brushes.Black, 95, TMargin)
                        gfx.DrawString(":  " + CustomerName, PdfFont7b, Brushes.Black, 95, TMargin + 15)
                        gfx.DrawString(":  " + cAge + " / " + cSex, PdfFont9, Brushes.Black, 95, TMargin + 30)
                        gfx.DrawString(":  " + DoctorName, PdfFont9, Brushes.Black, 95, TMargin + 45)
                        gfx.DrawString("Sample Received On", PdfFont9, Brushes.Black, 310, TMargin)
                        gfx.DrawString("Report Released On", PdfFont9, Brushes.Black, 310, TMargin + 15)
                        gfx.DrawString("CID No", PdfFont9, Brushes.Black, 310, TMargin + 30)
                        gfx.DrawString(":  " + RegDate, PdfFont9, Brushes.Black, 420, TMargin)
                        gfx.DrawString(":  " + ReportDate, PdfFont9, Brushes.Black, 420, TMargin + 15)
                        gfx.DrawString(":  " + CustomerId, PdfFont7b, Brushes.Black, 420, TMargin + 30)
                        Dim sampleImage As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(System.Windows.Forms.Application.UserAppDataPath + "\SampleID.jpg")))
                        gfx.DrawImage(sampleImage, 25, TMargin - 12, 25, 65)
                        sampleImage.Dispose()
                        File.Delete(System.Windows.Forms.Application.StartupPath + "\SampleID.jpg")
                        Dim rect As New Rectangle(25, TMargin + 60, 545, 20)
                        gfx.DrawRectangle(Brushes.Silver, rect)
                        gfx.DrawLine(Pens.Silver, 25, TMargin + 82, 570, TMargin + 82)
                    End If
                    gfx.DrawString("Test Name", PdfFont7b, Brushes.Black, 40, TMargin + 75)
                    gfx.DrawString("Observed Values", PdfFont7b, Brushes.Black, 250, TMargin + 75)
                    gfx.DrawString("Normal Value ", PdfFont7b, Brushes.Black, 380, TMargin + 75)
                    Yfont = TMargin + 105
                End If


                Dim SizeI As New XSize
                Dim SizeK As New XSize
                Dim SizeJ As New XSize
                Dim CCX As Integer
                Dim CCY As Integer
                Dim SizeMX1 As Integer
                ' Rows with this back color act as test-group titles. They print an underlined
                ' name and optional notes, with no value or range columns.
                If DGW1.Rows(A).DefaultCellStyle.BackColor = Color.DarkSeaGreen Then
                    If (DGW1.Rows(A).Cells(3).Value <> "HideThis") Then
                        ' The group heading in column 6 is printed only when it differs from the
                        ' last one drawn, so consecutive rows of one group share a single heading.
                        If (Trim(DGW1.Rows(A).Cells(6).Value) <> YHead) Then
                            YHead = DGW1.Rows(A).Cells(6).Value
                            If YHead <> "" Then
                                SizeI = gfx.MeasureString(DGW1.Rows(A).Cells(6).Value, PdfFont8bu)
                                ' The heading is centred on the page width. For example, a heading
                                ' 100 points wide on a 595-point page starts at 247.5.
                                gfx.DrawString(DGW1.Rows(A).Cells(6).Value, PdfFont8bu, Brushes.Black, Convert.ToSingle(gfx.PageSize.Width / 2 - gfx.MeasureString(DGW1.Rows(A).Cells(6).Value, PdfFont8bu).Width / 2), Yfont)
                                Yfont += SizeI.Height + 10
                            End If
                        End If
                        CCX = Yfont
                        SizeI = gfx.MeasureString(DGW1.Rows(A).Cells(1).Value, PdfFont9)
                        If mdiform.ResultStyle = "Normal With Lines" Or mdiform.ResultStyle = "Elegant With Lines" Then
                            ' The rule is drawn only below the heading band's bottom line at
                            ' TMargin + 82, so the first row of a page never draws over the
                            ' headings.
                            If Yfont - 15 > TMargin + 82 Then
                                gfx.DrawLine(Pens.Silver, 25, Yfont - 15, 570, Yfont - 15)
                            End If
                        End If
                        gfx.DrawString(DGW1.Rows(A).Cells(1).Value, PdfFont8ul, Brushes.Black, 40, Yfont)
                        Yfont += 15
                        If DGW1.Rows(A).Cells(8).Value <> "" Then
                            Yfont = Yfont + 10
                            Dim allline As String
                            allline = DGW1.Rows(A).Cells(8).Value.Replace(",,", vbLf & vbCr)
                            Dim MyArray() As String = allline.Split(vbLf)
                            Dim cLine As Integer = 0
                            For Each MyLine In MyArray
                                gfx.DrawString(MyLine.Replace(vbCr, ""), PdfFont9, Brushes.Black, 40, Yfont + cLine * 15)
                                cLine += 1
                            Next
                            Yfont += 15
                            CCY = SizeMX1 + cLine * 15 + 20
                        End If
                        Yfont += +10
                    End If
                ElseIf DGW1.Rows(A).Cells(2).Value <> "" And DGW1.Rows(A).Cells(3).Value <> "HideThis" Then

                    ' Rows with an empty value or a "HideThis" flag are not drawn. They still go
                    ' through the page-break test above and the rule below.
                    If (Trim(DGW1.Rows(A).Cells(6).Value) <> YHead) Then
                        YHead = DGW1.Rows(A).Cells(6).Value
                        If YHead <> "" Then
                            SizeI = gfx.MeasureString(DGW1.Rows(A).Cells(6).Value, PdfFont8bu)
                            gfx.DrawString(DGW1.Rows(A).Cells(6).Value, PdfFont8bu, Brushes.Black, Convert.ToSingle(gfx.PageSize.Width / 2 - gfx.MeasureString(DGW1.Rows(A).Cells(6).Value, PdfFont8bu).Width / 2), Yfont)
                            If mdiform.ResultStyle = "Normal With Lines" Or mdiform.ResultStyle = "Elegant With Lines" Then
                                If Yfont - 15 > TMargin + 82 Then
                                    gfx.DrawLine(Pens.Silver, 25, Yfont - 15, 570, Yfont - 15)
                                End If
                            End If
                            Yfont += SizeI.Height + 10
                        End If
                    End If
                    CCX = Yfont - 10
                    SizeI = gfx.MeasureString(DGW1.Rows(A).Cells(1).Value, PdfFont9)
                    SizeK = gfx.MeasureString(DGW1.Rows(A).Cells(2).Value, PdfFont9)
                    SizeJ = gfx.MeasureString(DGW1.Rows(A).Cells(5).Value, PdfFont9)
                    SizeMX1 = Max(SizeI.Height, SizeK.Height)
                    SizeMX1 = Max(SizeMX1, SizeJ.Height)
                    If mdiform.ResultStyle = "Normal With Lines" Or mdiform.ResultStyle = "Elegant With Lines" Then
                        If Yfont - 15 > TMargin + 82 Then
                            gfx.DrawLine(Pens.Silver, 25, Yfont - 15, 570, Yfont - 15)
                        End If
                    End If

                    'Name
                    gfx.DrawString(DGW1.Rows(A).Cells(1).Value, PdfFont9, Brushes.Black, 40, Yfont)
                    'unit
                    If DGW1.Rows(A).Cells(7).Value <> "" Then
                        ' Column 7 is printed in the small font directly under the test name, one
                        ' name-height lower.
                        gfx.DrawString(DGW1.Rows(A).Cells(7).Value, PdfFont6, Brushes.Black, 40, Yfont + SizeI.Height)
                    End If

                    ' The flag is matched as a substring, so any column 3 text containing "Bold"
                    ' switches the value to the bold font.
                    If DGW1.Rows(A).Cells(3).Value.contains("Bold") Then
                        'Values
                        Dim AllLine3 As String
                        AllLine3 = DGW1.Rows(A).Cells(2).Value.replace(",,", vbLf & vbCr)
                        Dim MyArray3() As String = AllLine3.Split(vbLf)
                        For Each MyLine3 In MyArray3
                            gfx.DrawString(MyLine3.Replace(vbCr, ""), PdfFont7b, Brushes.Black, 270, Yfont)
                            Yfont += 15
                        Next
                        ' Taking back the last step leaves Yfont on the baseline of the value's
                        ' final line. For example, a three-line value moves the cursor by 30.
                        Yfont -= 15
                    Else
                        'Values
                        Dim AllLine3 As String
                        AllLine3 = DGW1.Rows(A).Cells(2).Value.replace(",,", vbLf & vbCr)
                        Dim MyArray3() As String = AllLine3.Split(vbLf)
                        For Each MyLine3 In MyArray3
                            gfx.DrawString(MyLine3.Replace(vbCr, ""), PdfFont9, Brushes.Black, 270, Yfont)
                            Yfont += 15
                        Next
                        Yfont -= 15
                    End If
                    ' A leading caret is removed with Mid, and the rest of column 4 is drawn in
                    ' the smaller font. Without the caret, it is drawn in the regular font.
                    If Mid(DGW1.Rows(A).Cells(4).Value, 1, 1) = "^" Then
                        Dim AllLine4 As String
                        AllLine4 = DGW1.Rows(A).Cells(4).Value.Replace(",,", vbLf & vbCr)
                        Dim MyArray4() As String = Mid(AllLine4, 2, Len(AllLine4)).Split(vbLf)
                        Dim cLine4 As Integer = 0
                        For Each MyLine4 In MyArray4
                            ' Column 4 follows the value's measured width. A value 30 points wide
                            ' puts it at x 305. Its lines step 15 points down from the current
                            ' Yfont without moving the cursor.
                            gfx.DrawString(MyLine4.Replace(vbCr, ""), PdfFont7, Brushes.Black, 270 + SizeK.Width + 5, Yfont + cLine4 * 15)
                            cLine4 += 1
                        Next
                    Else
                        'Values
                        Dim AllLine4 As String
                        AllLine4 = DGW1.Rows(A).Cells(4).Value.Replace(",,", vbLf & vbCr)
                        Dim MyArray4() As String = AllLine4.Split(vbLf)
                        Dim cLine4 As Integer = 0
                        For Each MyLine4 In MyArray4
                            gfx.DrawString(MyLine4.Replace(vbCr, ""), PdfFont9, Brushes.Black, 270 + SizeK.Width + 5, Yfont + cLine4 * 15)
                            cLine4 += 1
                        Next
                    End If

                    'Normal
                    Dim AllLine5 As String
                    ' Split always returns at least one element, so the range column always
                    ' advances Yfont by at least 15 and closes the row's height.
                    AllLine5 = DGW1.Rows(A).Cells(5).Value.replace(",,", vbLf & vbCr)
                    Dim MyArray5() As String = AllLine5.Split(vbLf)

                    For Each MyLine5 In MyArray5
                        gfx.DrawString(MyLine5.Replace(vbCr, ""), PdfFont9, Brushes.Black, 380, Yfont)
                        Yfont += 15
                    Next

                    CCY = SizeMX1 + 10

                    'Enteredby
                    If DGW1.Rows(A).Cells(8).Value <> "" Then
                        ' Entered-by notes use 12-point line spacing. Two lines add 10 + 24 + 12 =
                        ' 46 points in total.
                        Yfont = Yfont + 10
                        Dim allline As String
                        allline = DGW1.Rows(A).Cells(8).Value.Replace(",,", vbLf & vbCr)
                        Dim MyArray() As String = allline.Split(vbLf)
                        Dim cLine As Integer = 0
                        For Each MyLine In MyArray
                            gfx.DrawString(MyLine.Replace(vbCr, ""), PdfFont7I, Brushes.Black, 40, Yfont + cLine * 12)
                            cLine += 1
                        Next
                        Yfont = Yfont + cLine * 12 + 12
                        CCY = SizeMX1 + cLine * 12 + 20
                    End If

                    Yfont += 10
                End If
                ' In the "With Lines" styles, this rule is drawn after every pass, including
                ' passes for rows that were skipped.
                If mdiform.ResultStyle = "Normal With Lines" Or mdiform.ResultStyle = "Elegant With Lines" Then
                    If Yfont - 15 > TMargin + 82 Then
                        gfx.DrawLine(Pens.Silver, 25, Yfont - 15, 570, Yfont - 15)
                    End If
                End If
            Next
            ' This block closes the last page unless the culture handling already jumped to
            ' NextLine.
            If PageNumber = TotalPages Then
                Dim MyXpos
                If gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width > gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width Then
                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width
                Else
                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width
                End If
                If Not IsNothing(TechSign) Then
                    gfx.DrawImage(Image.FromStream(TechSign), MyXpos, 780 - BMargin, 100, 55)
                End If
                gfx.DrawString(TechDetails.Split(vbCr)(0), PdfFont9, Brushes.Black, MyXpos, 835 - BMargin)
                gfx.DrawString(TechDetails.Split(vbCr)(1), PdfFont9, Brushes.Black, MyXpos - 10, 845 - BMargin)
                ' The end marker is centred horizontally and placed 30 points below the last row
                ' drawn.
                gfx.DrawString("***End of Report***", PdfFont7b, Brushes.Black, Convert.ToSingle(gfx.PageSize.Width / 2 - gfx.MeasureString("***End of Report***", PdfFont7b).Width / 2), Yfont + 30)
            Else
                Dim MyXpos
                If gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width > gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width Then
                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(0), PdfFont9).Width
                Else
                    MyXpos = 520 - gfx.MeasureString(TechDetails.Split(vbCr)(1), PdfFont9).Width
                End If
                If Not IsNothing(TechSign) Then
                    gfx.DrawImage(Image.FromStream(TechSign), MyXpos, 780 - BMargin, 100, 55)
                End If
                gfx.DrawString(TechDetails.Split(vbCr)(0), PdfFont9, Brushes.Black, MyXpos, 835 - BMargin)
                gfx.DrawString(TechDetails.Split(vbCr)(1), PdfFont9, Brushes.Black, MyXpos - 10, 845 - BMargin)
                If TotalPages <> 0 Then
                    gfx.DrawString("Page " & PageCount & " of " & TotalPages, PdfFont6, Brushes.Black, 240, 830 - BMargin)
                End If
            End If

        End If
' Four paths reach this save code: an empty sample ID, a blood-count section with no grid rows, a
' culture block ending at the last row, and the normal end of the loop.
NextLine:
1684:
        If SaveOnly = False Then
            ' Slashes are removed from the customer name so that it cannot add path separators.
            ' For example, name "X/Y" and SID "123" give "XY_123.pdf" in the startup folder.
            Dim filename As String = System.Windows.Forms.Application.StartupPath() + "\" + CustomerName.Replace("/", "").Replace("\", "") + "_" + TxtSid.Text + ".pdf"
            doc.Save(filename)
        Else
            ' The Desktop save is the only path that confirms the location to the user.
            Dim filename As String = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & CustomerName.Replace("/", "").Replace("\", "") & "_" & TxtSid.Text & ".pdf"
            doc.Save(filename)
            MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop)
        End If
    End Sub

End Class
