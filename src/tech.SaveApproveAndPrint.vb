' Handles the result form's save, approve, print-preview and navigation buttons, the in-grid
' derived results and two database lookups. Saving checks the entered results and any
' differential-count totals, then writes a new bill status through UpdateBill, saves tests and the
' date, reloads the results, and opens the print preview. The grid DGW1 is the shared working
' state: column 1 holds the test name, column 2 the value, column 6 the section and column 9 a
' code that the calculations match on. The bill status held by mdiform decides which status code
' save and approve write.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Partial Public Class tech
    Inherits System.Windows.Forms.Form

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Dim total As Decimal
        Dim answer As String = vbYes
        ' Starts at vbYes, so the save goes ahead without a prompt unless the bill status is 8 or 9.
        If mdiform.BillStatus = "9" Or mdiform.BillStatus = "8" Then
            answer = MsgBox("The Report already Uploaded to Online" & vbNewLine & "Do you really want to Edit?", vbYesNo)
        End If
        If answer = vbYes Then
            Dim text As String
            ' Result checking runs only when the abnormal alert setting is "yes". The auto-bold
            ' setting decides the flag passed to VerifyResult.
            If mdiform.AbnormalAlert.ToLower = "yes" Then
                If mdiform.AutoBoldAbnormal.ToLower = "yes" Then
                    text = VerifyResult(True)
                Else
                    text = VerifyResult(False)
                End If
                ' A False tResponse ends the handler here, before any bill, test or date update is
                ' written.
                If tResponse = False Then
                    Return
                End If
                ' Blank values only produce a warning; the save still continues.
                If BlankValues Then
                    MsgBox("There are Blank Values Found", MsgBoxStyle.Exclamation)
                End If
            Else
                text = True
            End If

            Dim i As Integer
            For i = 0 To DGW1.Rows.Count - 1
                ' A "DIFFERENTIAL COUNT" row is treated as a header, and the five rows after it
                ' are summed. For example, 60, 30, 5, 4 and 1 give 100 and pass. If one of those
                ' cells is blank, say the 1, the total is 99 and the user is asked whether to
                ' continue.
                If DGW1.Rows(i).Cells(1).Value = "DIFFERENTIAL COUNT" Then
                    total = 0
                    Dim k, x As Integer
                    x = i + 1
                    k = i + 5
                    For a = x To k
                        If DGW1.Rows(a).Cells(2).Value <> "" Then
                            ' Val reads the leading number from the cell text, so a value such as
                            ' "60%" adds 60.
                            total = total + Val(DGW1.Rows(a).Cells(2).Value)
                        End If
                    Next
                    If total <> 100 Then
                        Dim ans As MsgBoxResult
                        ans = (MsgBox("Differential count total must be 100%. The total is - " & total & vbNewLine & vbNewLine & "Do You Want to Continue? ", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Diffetential Count"))
                        If ans = vbNo Then
                            Return
                        End If
                    End If
                End If
            Next
            Dim printable As String = ""
            Dim NoneZeroP As Boolean = False
            ' Statuses 0, 2 and 3 are saved as 2. Every other status, including 8 and 9 after the
            ' user confirms the edit, is saved as 5.
            If mdiform.BillStatus = "0" Or mdiform.BillStatus = "2" Or mdiform.BillStatus = "3" Then
                UpdateBill(TxtSid.Text, "2")
            Else
                UpdateBill(TxtSid.Text, "5")
            End If
            UpdateTests(TxtSid.Text)
            LoadResults(TxtSid.Text)
            Button3.Enabled = True
            Button2.Enabled = True
            BtnApprove.Enabled = True
            btnPrint.Enabled = True
            UpdateDate(TxtSid.Text)
        End If
        ' The tree refresh and the print preview run even when the user answered No to the edit
        ' prompt.
        mdiform.PopulateTree()
        btnPrint.PerformClick()

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnReprint_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FrmBill.Show()
        FrmBill.TxtBill.Text = TxtSid.Text
        FrmBill.TxtBill.Focus()
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' The preview is built only for a six-character sample ID. Any other length leaves the
        ' panel hidden.
        If Len(TxtSid.Text) = 6 Then
            If mdiform.ResultStyle = "Normal" Or mdiform.ResultStyle = "Normal With Lines" Then
                ' Normal styles draw a horizontal barcode with its text underneath. Elegant styles
                ' draw a text-less barcode rotated 270 degrees. Both write the same SampleID.jpg
                ' file in the user's application data folder. Any other style writes no file, so
                ' an earlier image is left in place.
                Me.Bcc1.Rotate = 0
                Me.Bcc1.ShowText = True
                Me.Bcc1.ShowTextOnBottom = True
                Me.Bcc1.Data = TxtSid.Text
                Me.Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
            ElseIf mdiform.ResultStyle = "Elegant" Or mdiform.ResultStyle = "Elegant With Lines" Then
                Me.Bcc1.ShowText = False
                Me.Bcc1.Rotate = 270
                Me.Bcc1.Data = TxtSid.Text
                Me.Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
            End If

            ' The paging state is reset and the preview drawn anew, so every preview starts
            ' again from the first test and page.
            StartTest = 0
            TotalPages = 0
            PrintPage = 1
            PrintSingle = False
            CBCPrinted = False
            HasCBC = False
            PageSE.Clear()
            PrintPreviewControl1.Document = PrintDocument1
            PrintPreviewControl1.InvalidatePreview()
            Panel1.Left = 0
            Panel1.Top = 0

            ' The preview panel is sized to nearly fill the form, leaving a small margin for the
            ' window border.
            Me.Panel1.Width = Me.Width - 8
            Me.Panel1.Height = Me.Height - 20
            ' Uses the first paper size the printer reports, passing over a custom size of no extent.
            PrintDocument1.DefaultPageSettings.PaperSize = PrintDocument1.PrinterSettings.PaperSizes.Cast(Of System.Drawing.Printing.PaperSize).First(Function(p) p.Width > 0)
            LoadStatus()
            Panel1.Visible = True
        End If


    End Sub
    Private Sub BtnUpload_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Upload option not Enabled")
        Return
    End Sub

    Private Sub BtnApprove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Approving moves status 0 or 2 to 3. Every other status goes to 6.
        If mdiform.BillStatus = "0" Or mdiform.BillStatus = "2" Then
            UpdateBill(TxtSid.Text, "3")
        Else
            UpdateBill(TxtSid.Text, "6")
        End If
        ' The upload and email buttons are enabled unless the status read from mdiform is 8, 9 or
        ' 3. That check runs after UpdateBill has been called.
        If mdiform.BillStatus <> "8" And mdiform.BillStatus <> "9" And mdiform.BillStatus <> "3" Then
            BtnUpload.Enabled = True
            BtnEmail.Enabled = True
        End If
        LoadStatus()
        mdiform.PopulateTree()
    End Sub
    Private Sub BtnPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPre.Click
        ' Str puts a leading space before positive numbers, and Trim removes it. Going through Val
        ' drops leading zeros, so "012345" steps back to "12344", which has five characters.
        If Len(TxtSid.Text) > 5 Then
            TxtSid.Text = Trim(Str(Val(TxtSid.Text) - 1))
        End If


    End Sub
    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        If Len(TxtSid.Text) > 5 Then
            TxtSid.Text = Trim(Str(Val(TxtSid.Text) + 1))
        End If
    End Sub
    Private Sub DGW1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DGW1.Scroll
        ' The floating combo box is hidden whenever the grid scrolls.
        If ComboBox1.Visible = True Then
            ComboBox1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the other results form for the same sample ID, restoring it from minimised first.
    ''' </summary>
    Private Sub btnOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOther.Click
        With frmResults
            .WindowState = FormWindowState.Normal
            .Show()
            .TxtBill.Text = TxtSid.Text
            .BringToFront()
        End With
    End Sub
    Private Sub btnMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Email option not Enabled")
    End Sub
    ''' <summary>
    ''' Makes one top-to-bottom pass over the grid. Rows whose column 9 code is an input store their
    ''' nonzero value in a local variable. Rows with a derived code overwrite column 2 from those
    ''' variables. A derived row therefore only sees inputs from rows above it, and a variable keeps
    ''' its last nonzero value, or zero if none was seen.
    ''' </summary>
    Private Sub CalculateResults() Handles BtnCalc.Click
        Dim S, HB, BUN, cr, INR, AlB, CHO, TRI, HDL, LDH, RBC, PCV, CD4, LFh, Albumin, Hgt As Decimal
        Dim diff As Double
        For i = 0 To DGW1.Rows.Count - 1
            If DGW1.Rows(i).Cells(9).Value = "417" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    S = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "238" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    CHO = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "232" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    HDL = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "726" Then
                If Val(HDL) <> 0 Then
                    ' For example, a stored value of 5 gives 5 × 28.7 − 46.7 = 96.80.
                    diff = Convert.ToDouble(HDL) * 28.7 - 46.7
                    DGW1.Rows(i).Cells(2).Value = diff.ToString("0.00")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "428" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    TRI = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                    If Val(TRI) <> 0 Then
                        ' LDH is set here as one fifth of the entered value. Code 268 later falls
                        ' back to this value when its own cell is zero.
                        LDH = TRI / 5
                    End If
                End If
            End If
            ' If code 268 has a value, LDH is the remainder S − CHO − LFh. Otherwise LFh is the
            ' remainder. For example, with S 200, CHO 50 and TRI 150, LDH is 30 and LFh becomes
            ' 120.0.
            If DGW1.Rows(i).Cells(9).Value = "268" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    LFh = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                    LDH = S - CHO - LFh
                Else
                    LDH = TRI / 5
                    LFh = S - CHO - LDH
                End If
                If Val(LFh) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = LFh.ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "459" Then
                If Val(LDH) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = LDH.ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "138" Then
                If Val(S) <> 0 And Val(CHO) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = (S / CHO).ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "267" Then
                If Val(LFh) <> 0 And Val(CHO) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = (LFh / CHO).ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "87" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    CD4 = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "85" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    BUN = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "86" Then
                If Val(BUN) <> 0 And Val(CD4) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = (CD4 - BUN).ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "420" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    AlB = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "43" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    Albumin = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "212" Then
                ' INR is recomputed on every 212 row, even from zero inputs, but a zero result is
                ' not written.
                INR = AlB - Albumin
                If Val(INR) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = INR.ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "31" Then
                If Val(Albumin) <> 0 And Val(INR) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = (Albumin / INR).ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "239" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    Hgt = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "462" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    cr = Convert.ToDecimal(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "106" Then
                If Val(Hgt) <> 0 And Val(cr) <> 0 Then
                    ' The stored cr is divided by the square of Hgt / 100. For example, cr 68 and
                    ' Hgt 170 give 68 / 2.89 = 23.5.
                    DGW1.Rows(i).Cells(2).Value = (cr / ((Hgt / 100) * (Hgt / 100))).ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "104" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    ' RBC is the entered value divided by 2.1428. It is written by code 105 and
                    ' divided by PCV for code 112. For example, 10.7 gives 5.0 for code 105, and
                    ' with PCV 40 it gives 0.1 for code 112.
                    RBC = Val(DGW1.Rows(i).Cells(2).Value) / 2.1428
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "381" Then
                If Val(DGW1.Rows(i).Cells(2).Value) <> 0 Then
                    PCV = Val(DGW1.Rows(i).Cells(2).Value)
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "105" Then
                If Val(RBC) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = (RBC).ToString("0.0")
                End If
            End If
            If DGW1.Rows(i).Cells(9).Value = "112" Then
                If Val(RBC) <> 0 And Val(PCV) <> 0 Then
                    DGW1.Rows(i).Cells(2).Value = (RBC / PCV).ToString("0.0")
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills blank value cells from the client's defaultvalues table, where the test name and the
    ''' section match and the row is flagged as the default.
    ''' </summary>
    Private Sub LoadDefValues()
        Try
            cn.Open()
            For i = 0 To DGW1.Rows.Count - 1
                ' Rows with no test name, such as spacer rows, are skipped without a query.
                If Not DGW1.Rows(i).Cells(1).Value = Nothing Then
                    Query = "SELECT `Value` FROM `" & mdiform.ClientID & "`.`defaultvalues` WHERE `Test` =@Test and `Section`=@Section and `Default`='yes';"
                    Dim comm As New MySqlCommand(Query, cn)
                    comm.Parameters.AddWithValue("@Test", Convert.ToString(DGW1.Rows(i).Cells(1).Value))
                    comm.Parameters.AddWithValue("@Section", Convert.ToString(DGW1.Rows(i).Cells(6).Value))
                    Dim read As MySqlDataReader = comm.ExecuteReader
                    If read.HasRows Then
                        While read.Read
                            ' When several defaults match, the first non-null one fills the cell.
                            ' Later ones are ignored because the cell is no longer blank. A value
                            ' already entered is never replaced.
                            If DGW1.Rows(i).Cells(2).Value = "" Then
                                If Not IsDBNull(read("Value")) Then
                                    DGW1.Rows(i).Cells(2).Value = read("Value")
                                End If
                            End If
                        End While
                    End If
                    read.Close()
                End If
            Next
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ' The connection is opened once for the whole loop and disposed here, whether or not a
            ' query failed.
            cn.Dispose()
        End Try
    End Sub
    Private Sub DGW1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        ' Entering a cell in the "Value" column shows the history list, unless the Features
        ' setting is "1". Entering any other column hides the list.
        If DGW1.Columns(DGW1.CurrentCell.ColumnIndex).Name = "Value" Then
            If mdiform.Features <> "1" Then
                ShowHistory()
            End If
        Else
            LstHistory.Visible = False
        End If
    End Sub
    Private Sub ChkHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkHead.CheckedChanged
        ' Toggling the header option redraws the status and then reloads the results for the
        ' current sample.
        LoadStatus()
        LoadResults(TxtSid.Text)
    End Sub
    ''' <summary>
    ''' Returns True when the scanning Tests table has a "CBC" or "CBC + ESR" entry for the current
    ''' bill number. A database error shows a message and falls through to False. Finally disposes
    ''' cn1 on every path, including the early returns.
    ''' </summary>
    Private Function CheckCBCBill() As Boolean

        Try
            cn1.Open()
            Query1 = "Select * from `scanning`.`Tests` where `BillNo`=@BillNo and (`TestName`='CBC' or `TestName`='CBC + ESR');"
            Dim comm As New MySqlCommand(Query1, cn1)
            comm.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            read1 = comm.ExecuteReader
            If read1.HasRows Then
                Return True
            Else
                Return False
            End If

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Looks up a stored value for the current sample ID from the sysmex tables and returns an
    ''' empty string when nothing matches or the query fails.
    ''' </summary>
    Private Function GetCBCValues(ByVal TestName As String) As String
        Dim NewValue As String = ""
        Try
            cn1.Open()
            ' The inner query takes only one sample id for the given sid, and the outer query
            ' matches the test code.
            Query1 = "SELECT `Value` FROM sysmex.tests where `Tests`.`Sid`=(select `id` from sysmex.sample where `sid`=@Sid Limit 1) and `Tests`.`TestCode`= @TestCode;"
            Dim comm As New MySqlCommand(Query1, cn1)
            comm.Parameters.AddWithValue("@Sid", TxtSid.Text)
            ' A single trailing space is appended, so test code "X" is looked up as "X ".
            comm.Parameters.AddWithValue("@TestCode", TestName & " ")
            read1 = comm.ExecuteReader
            If read1.HasRows Then
                While read1.Read
                    ' If several rows match, the loop keeps overwriting NewValue, so the last row
                    ' read is returned.
                    NewValue = read1("Value")
                End While
            End If
            read1.Close()
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return NewValue
    End Function
End Class
