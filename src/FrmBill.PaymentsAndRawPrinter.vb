' Handles the bill's payment grid and sends raw text to a printer. Entering a row with an empty
' first cell stamps today's date and zero amounts, but only if no row already holds today's date.
' Pressing Enter on the last row moves focus to the save button, and cell editors accept only
' digits, control keys and a single decimal point. The nested RawPrinter passes a string to a
' spooler printer as RAW data. It opens the printer, document and page in order, writes, then
' closes them in reverse, with finally blocks so each opened level is closed on failure.
Imports System.Runtime.InteropServices

Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    Private Sub DgPAY_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DgPAY.CellEnter
        Dim dtmFlag As Boolean = False

        ' Only a row whose first cell is empty gets defaults, so entering a row that already has
        ' data leaves it unchanged.
        If DgPAY.Rows(DgPAY.CurrentRow.Index).Cells(0).Value = "" Then
            ' Scans every row, the current one included, so at most one row per day is stamped
            ' automatically and a second new row stays blank.
            For i As Integer = 0 To DgPAY.Rows.Count - 1
                If DgPAY.Rows(i).Cells(0).Value = Format(Now, "dd-MM-yyyy") Then
                    dtmFlag = True
                End If
            Next
            If dtmFlag = False Then
                ' The date is stored as dd-MM-yyyy text, the same format compared above, so the
                ' two formats must change together or the duplicate check stops matching.
                DgPAY.Rows(DgPAY.CurrentRow.Index).Cells(0).Value = Format(Now, "dd-MM-yyyy")
                ' Columns 1 and 2 start as the text "0.00" rather than being left empty.
                DgPAY.Rows(DgPAY.CurrentRow.Index).Cells(1).Value = "0.00"
                DgPAY.Rows(DgPAY.CurrentRow.Index).Cells(2).Value = "0.00"
            End If
        End If
    End Sub

    Private Sub DgPAY_KeyDown(sender As Object, e As KeyEventArgs) Handles DgPAY.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is acted on only in the grid's last row, where focus jumps to the save button;
            ' in other rows the grid handles it normally.
            If DgPAY.CurrentRow.Index = DgPAY.Rows.Count - 1 Then
                BtnSave.Focus()
            End If
        End If
    End Sub
    Private Sub DgPAY_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DgPAY.EditingControlShowing
        Dim tb As TextBox = TryCast(e.Control, TextBox)
        If tb IsNot Nothing Then
            ' The grid reuses its editing TextBox across edits, so removing before adding keeps
            ' exactly one subscription instead of stacking a new one per edit.
            RemoveHandler tb.KeyPress, AddressOf DataGridViewTextBox_KeyPress
            AddHandler tb.KeyPress, AddressOf DataGridViewTextBox_KeyPress
        End If
    End Sub
    Private Sub DataGridViewTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim tb As TextBox = TryCast(sender, TextBox)
        If tb IsNot Nothing Then
            'Only allow Numbers, Back space, and decimal point
            If (Char.IsDigit(e.KeyChar) = False _
                            AndAlso Char.IsControl(e.KeyChar) = False) _
                    AndAlso (e.KeyChar <> "."c OrElse tb.Text.Contains(".")) Then
                ' Marking the key handled drops it. For example, with text "12.5" a "." is
                ' rejected because a point already exists, "a" is rejected, and Backspace passes
                ' as a control character.
                e.Handled = True
            End If
        End If
    End Sub
#Region " Raw Printing "

    Public Class RawPrinter
        'Sends a raw string to the printer
        <StructLayout(LayoutKind.Sequential)>
        Structure DOCINFO
            <MarshalAs(UnmanagedType.LPWStr)>
            Public DocumentName As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Public OutputFile As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Public DataType As String
        End Structure

        <Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="OpenPrinter", CharSet:=Runtime.InteropServices.CharSet.Unicode,
                                           ExactSpelling:=False, CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function OpenPrinter(ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As Int32) As Int64
        End Function
        <Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="StartDocPrinter", CharSet:=Runtime.InteropServices.CharSet.Unicode,
                                           ExactSpelling:=False, CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal Level As Int32, ByRef pDocInfo As DOCINFO) As Int64
        End Function
        <Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="StartPagePrinter", CharSet:=Runtime.InteropServices.CharSet.Unicode,
                                           ExactSpelling:=True, CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Int64
        End Function
        <Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="WritePrinter", CharSet:=Runtime.InteropServices.CharSet.Ansi,
                                           ExactSpelling:=True, CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal data As String, ByVal buf As Int32, ByRef pcWritten As Int32) As Int64
        End Function
        <Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="EndPagePrinter", CharSet:=Runtime.InteropServices.CharSet.Unicode,
                                           ExactSpelling:=True, CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Int64
        End Function
        <Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="EndDocPrinter", CharSet:=Runtime.InteropServices.CharSet.Unicode,
                                           ExactSpelling:=True, CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Int64
        End Function
        <Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="ClosePrinter", CharSet:=Runtime.InteropServices.CharSet.Unicode,
                                           ExactSpelling:=True, CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Int64
        End Function

        Public Shared Sub SendToPrinter(ByVal printerJobName As String, ByVal rawStringToSendToThePrinter As String, ByVal printerNameAsDescribedByPrintManager As String)
            Dim hPrinter As New System.IntPtr
            Dim DocInfo As New DOCINFO
            Dim dwBytesWritten As Int32 = 0

            'Setup the ducument
            DocInfo.DocumentName = printerJobName
            ' The RAW data type makes the spooler pass the bytes to the printer unchanged instead
            ' of rendering them.
            DocInfo.DataType = "RAW"
            DocInfo.OutputFile = Nothing

            ' A failed open throws before any Try, so ClosePrinter is never called on a handle
            ' that was not opened.
            If Not Succeeded(OpenPrinter(printerNameAsDescribedByPrintManager, hPrinter, 0)) Then
                Throw New System.IO.IOException("Could not open printer " & printerNameAsDescribedByPrintManager & ".")
            End If
            Try
                If Not Succeeded(StartDocPrinter(hPrinter, 1, DocInfo)) Then
                    Throw New System.IO.IOException("Could not start the print job on " & printerNameAsDescribedByPrintManager & ".")
                End If
                Try
                    If Not Succeeded(StartPagePrinter(hPrinter)) Then
                        Throw New System.IO.IOException("Could not start a page on " & printerNameAsDescribedByPrintManager & ".")
                    End If
                    ' The write result is kept so EndPagePrinter runs before any exception is
                    ' raised.
                    Dim written As Boolean = Succeeded(WritePrinter(hPrinter, rawStringToSendToThePrinter, rawStringToSendToThePrinter.Length, dwBytesWritten))
                    EndPagePrinter(hPrinter)
                    If Not written Then
                        Throw New System.IO.IOException("Could not write to printer " & printerNameAsDescribedByPrintManager & ".")
                    End If
                Finally
                    ' Runs even when starting the page or writing failed, and ClosePrinter in the
                    ' outer Finally runs after it.
                    EndDocPrinter(hPrinter)
                End Try
            Finally
                ClosePrinter(hPrinter)
            End Try
        End Sub

        ' The spooler returns a 32-bit BOOL; only the low 32 bits of the result are meaningful.
        Private Shared Function Succeeded(ByVal result As Int64) As Boolean
            ' For example, 1 gives True, while &H100000000 masks to 0 and gives False.
            Return (result And &HFFFFFFFFL) <> 0
        End Function
    End Class

#End Region

End Class
