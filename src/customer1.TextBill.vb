' Writes a fixed-width text cash bill, or a test quotation when there is no bill number, to a
' StreamWriter the caller supplies. WriteIntoTextFile takes every value from the form's controls,
' the DGW1 grid and mdiform's lab details at the moment it is called, so the form must be filled
' in first. DrawLine builds the 70-character rule lines that separate the sections.
' ChangeTurkishCharacters is a separate helper that folds a set of accented letters to plain
' ASCII.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Spire.Pdf
Imports Spire.Pdf.Widget
Imports Spire.Pdf.General
Imports Spire.Pdf.Graphics
Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits the bill top to bottom: lab header, title, bill number and date, patient and doctor
    ''' lines, one line per grid row, padding, totals, then trailing blank lines. The caller opens
    ''' and closes the writer. Text between Chr(27) "E" and Chr(27) "F" is bracketed by the ESC/P
    ''' escape pairs that switch emphasized printing on and off.
    ''' </summary>
    Protected Sub WriteIntoTextFile(ByRef xFileWriter As StreamWriter, ByVal FirstIndex As Integer, ByVal LastIndex As Integer)
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("{0,0}", Chr(27) & "E          " & mdiform.LabName & Chr(27) & "F")
        xFileWriter.WriteLine("{0,0}", "   " & mdiform.LabAddress)
        xFileWriter.WriteLine("{0,0}", "   " & mdiform.LabTel)
        xFileWriter.WriteLine("{0,0}", DrawLine(70, "-"))
        xFileWriter.WriteLine("{0,0}", Chr(27) & "E                            CASH BILL" & Chr(27) & "F")
        xFileWriter.WriteLine("{0,0}", DrawLine(70, "-"))
        ' An empty ActBillNumber prints "Quotation for Tests" in the bill number slot, without the
        ' emphasis codes.
        If ActBillNumber <> "" Then
            xFileWriter.WriteLine("{0,0}", "   BillNo    " & vSpace("   BillNo    ", 10) & ": " & Chr(27) & "E" & ActBillNumber & vSpace(ActBillNumber, 19) & Chr(27) & "F     Date   " & vSpace("     Date   ", 8) & ": " & Format(Now, "dd-MMM-yyyy"))
        Else
            xFileWriter.WriteLine("{0,0}", "   BillNo    " & vSpace("   BillNo    ", 10) & ": " & "Quotation for Tests" & vSpace("Quotation for Tests", 19) & "     Date   " & vSpace("     Date   ", 8) & ": " & Format(Now, "dd-MMM-yyyy"))
        End If
        Dim yr As String

        ' Val gives 0 for a zero, blank or non-numeric age, so the age is left out and only
        ' CusMonth.Text is printed before the slash.
        If Val(CusAge.Text) <> 0 Then
            yr = CusAge.Text
        Else
            yr = ""
        End If
        Dim female As String
        ' Any state other than male checked is printed as Female.
        If male.Checked = True Then
            female = "Male"
        Else
            female = "Female"
        End If
        xFileWriter.WriteLine("{0,0}", "   Patient   " & vSpace("   Patient   ", 10) & ": " & CusName.Text & " (" & yr & CusMonth.Text & "/" & female & ")")

        ' The ESI number column is added to the doctor line only when txtIP has text.
        If txtIP.Text <> "" Then
            xFileWriter.WriteLine("{0,0}", "   Ref By Dr." & vSpace("   Ref By Dr.", 10) & ": " & cbodr.Text & vSpace(cbodr.Text, 16) & "         ESI NO   " & vSpace("         ESI NO   ", 8) & ": " & txtIP.Text)
        Else
            xFileWriter.WriteLine("{0,0}", "   Ref By Dr." & vSpace("   Ref By Dr.", 10) & ": " & cbodr.Text)
        End If
        xFileWriter.WriteLine("{0,0}", DrawLine(70, "-"))
        xFileWriter.WriteLine("{0,0}", "   Sl.No       Test Name                               Amount")
        xFileWriter.WriteLine("{0,0}", DrawLine(70, "-"))
        For i = 0 To DGW1.Rows.Count - 1
            ' Cell 1 is the serial, cell 2 the test name and cell 3 the amount. Str puts a leading
            ' space before a positive number.
            xFileWriter.WriteLine("{0,0}", "    " + Str(DGW1.Rows(i).Cells(1).Value) + vSpace(Str(DGW1.Rows(i).Cells(1).Value), 11) + DGW1.Rows(i).Cells(2).Value + vSpace(DGW1.Rows(i).Cells(2).Value + DGW1.Rows(i).Cells(3).Value, 46) + DGW1.Rows(i).Cells(3).Value)
        Next
        ' Pads the item area to ten lines. With 3 rows, i runs from 0 to 6, giving 7 blank lines.
        ' With 10 or more rows the loop does not run.
        For i = 0 To 10 - DGW1.Rows.Count - 1
            xFileWriter.WriteLine("")
        Next
        xFileWriter.WriteLine("{0,0}", DrawLine(70, "-"))
        ' A positive discount selects a two-column totals layout. Otherwise Total and Paid are
        ' each printed on their own line.
        If Val(TxtDiscount.Text) > 0 Then
            xFileWriter.WriteLine("{0,0}", Chr(27) & "E      Total: " & vSpace(TxtTotal.Text, 10) & TxtTotal.Text & "   Grand Total: " & vSpace(GTotal.Text, 10) & GTotal.Text & Chr(27) & "F")
            ' Paid is the sum of txtAdv and txtCard. Commas are removed first because Val stops at
            ' a comma, so Val("1,200") would be 1. For example, "1,200.00" and "300" give 1500,
            ' which is printed as "1,500.00".
            xFileWriter.WriteLine("{0,0}", Chr(27) & "E   Discount: " & vSpace(TxtDiscount.Text, 10) & TxtDiscount.Text & "          Paid: " & vSpace(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), 10) & FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2) & Chr(27) & "F")
            ' The Balance line is skipped only when the text is exactly "0.00". Any other text,
            ' such as "0", still prints it.
            If TxtBalance.Text <> "0.00" Then
                xFileWriter.WriteLine("{0,0}", Chr(27) & "E                              Balance: " & vSpace(TxtBalance.Text, 10) & TxtBalance.Text & Chr(27) & "F")
            End If
        Else

            xFileWriter.WriteLine("{0,0}", Chr(27) & "E                                Total: " & vSpace(TxtTotal.Text, 10) & TxtTotal.Text & Chr(27) & "F")
            xFileWriter.WriteLine("{0,0}", Chr(27) & "E                                 Paid: " & vSpace(FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2), 10) & FormatNumber(Val(txtAdv.Text.Replace(",", "")) + Val(txtCard.Text.Replace(",", "")), 2) & Chr(27) & "F")
            If TxtBalance.Text <> "0.00" Then
                xFileWriter.WriteLine("{0,0}", Chr(27) & "E                              Balance: " & vSpace(TxtBalance.Text, 10) & TxtBalance.Text & Chr(27) & "F")
            End If
        End If
        xFileWriter.WriteLine("{0,0}", DrawLine(70, "-"))
        ' Twelve blank lines end the bill and move the paper on past it.
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
    End Sub
    ''' <summary>
    ''' Builds the result one character at a time. Each listed accented letter becomes its
    ''' unaccented ASCII letter, and every other character is copied unchanged. A Nothing input
    ''' returns an empty string.
    ''' </summary>
    Protected Function ChangeTurkishCharacters(ByVal sTurkishString As String) As String
        Dim i As Short
        Dim sResult As String
        Dim [cChar] As Char
        sResult = ""
        If Not sTurkishString Is Nothing Then
            For i = 0 To sTurkishString.Length - 1
                [cChar] = sTurkishString.Chars(i)
                Select Case [cChar]
                    Case "ü"
                        sResult = sResult & "u"
                    Case "Ü"
                        sResult = sResult & "U"
                    Case "þ"
                        sResult = sResult & "s"
                    Case "Þ"
                        sResult = sResult & "S"
                    Case "ð"
                        sResult = sResult & "g"
                    Case "Ð"
                        sResult = sResult & "G"
                    Case "ý"
                        sResult = sResult & "i"
                    Case "Ý"
                        sResult = sResult & "I"
                    Case "Ö"
                        sResult = sResult & "O"
                    Case "ö"
                        sResult = sResult & "o"
                    Case "ç"
                        sResult = sResult & "c"
                    Case "Ç"
                        sResult = sResult & "C"
                    Case Else
                        sResult = sResult & [cChar]
                End Select
            Next
        End If
        ChangeTurkishCharacters = sResult
    End Function
    ''' <summary>
    ''' Returns lineCharacter repeated length times, so DrawLine(70, "-") gives 70 dashes. A length
    ''' of zero or less returns an empty string.
    ''' </summary>
    Protected Function DrawLine(ByVal length As Short, ByVal lineCharacter As Char) As String
        Dim j As Short
        Dim sLine As String
        sLine = ""
        For j = 1 To length
            sLine = sLine & lineCharacter
        Next j
        DrawLine = sLine
    End Function

    ''' <summary>
    ''' Key releases on the grid trigger no action.
    ''' </summary>
    Private Sub DGW1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyUp

    End Sub

    ''' <summary>
    ''' Clicks on grid cell content trigger no action.
    ''' </summary>
    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub
End Class
