' Shows a patient's test history in the DGW1 grid whenever the LblCid label text changes. The
' handler reads the server address and port from mdiform, fetches that id's bills joined to their
' non-empty test results, and gets them newest date first. It then writes grouped rows: a
' CadetBlue header row for each new date, then AliceBlue rows for the tests. Within a date, only
' the first test of each section shows the section name. The raw field is reused as the buffer for
' each row added.
Imports MySql.Data.MySqlClient 'need to download mysql.data.dll and add references befor impot mysqlclient
Imports System.Drawing.Printing
Public Class frmHistory
    ''' <summary>
    ''' Holds the cells of the row being added; date header rows fill two cells, test rows fill
    ''' three.
    ''' </summary>
    Dim raw() As String

    Private Sub LblCid_TextChanged(sender As System.Object, e As System.EventArgs) Handles LblCid.TextChanged
        ' Starts at the default DateTime value, so the first record's date normally opens a header
        ' row.
        Dim OldDate As DateTime
        DGW1.Rows.Clear()
        Dim Conn As MySqlConnection = New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
        ' Holds the last section name written, not a bill number; it is cleared at each new date
        ' so the first section under that date is labelled again.
        Dim OldBill As String = ""
        Try
            Conn.Open()
            Dim HistoryQuery As String = "SELECT  b.`date`, b.`cid`, b.`billno`, a.`testName`, a.`Value`, a.`Section`, a.`billNo`  FROM "
            HistoryQuery = HistoryQuery + "(Select `Date`,`BillNo`, `Cid` from scanning.bill where `cid`=@cid) b left join  "
            HistoryQuery = HistoryQuery + "(Select `TestName`, `Value`, `Section`, `billNo` From scanning.tests "
            ' When a bill has no tests, the left join gives a NULL value, and NULL <> '' is not
            ' true, so that bill is dropped from the result.
            HistoryQuery = HistoryQuery + ") a using (billno) where a.`value`<>'' order by b.`date` desc, "
            ' FIELD returns a section's position in this list, for example HAEMATOLOGY 1 and
            ' SEROLOGY 8, or 0 when the section is not listed, so unlisted sections sort first
            ' within a date.
            HistoryQuery = HistoryQuery + "FIELD(a.`Section`, 'HAEMATOLOGY','CULTURE','BIOCHEMISTRY','MICROBIOLOGY','ENDOCRINOLOGY','URINE ANALYSIS','SEMEN ANALYSIS','SEROLOGY','IMMUNOLOGY','AUTOIMMUNITY TEST','STOOL ANALYSIS','INFECTIOUS','HISTOPATHOLOGY','CYTOLOGY','PERIPHERAL SMEAR','PPERITONIAL FLUID ANALYSIS','AUTO IMMUNITY','',' ')"
            Dim Cmd As New MySqlCommand(HistoryQuery, Conn)
            Cmd.Parameters.AddWithValue("@cid", LblCid.Text)
            Dim oReader As MySqlDataReader = Cmd.ExecuteReader()
            If oReader.HasRows Then
                Do While oReader.Read()
                    ' Rows are grouped by date, not by bill, so several bills on the same date
                    ' share one header.
                    If oReader("date") <> OldDate Then
                        OldDate = oReader("date")
                        OldBill = ""
                        raw = {"", oReader("date")}
                        DGW1.Rows.Add(raw)
                        DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.CadetBlue
                        DGW1.Rows(DGW1.Rows.Count - 1).Height = 30
                        ' After the header, the current record is still written, using the same
                        ' section check as the other branch.
                        If oReader("Section") <> OldBill Then
                            OldBill = oReader("Section")
                            raw = {oReader("Section"), oReader("TestName"), oReader("Value")}
                            DGW1.Rows.Add(raw)
                            DGW1.Rows(DGW1.Rows.Count - 1).Height = 30
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        Else
                            raw = {"", oReader("TestName"), oReader("Value")}
                            DGW1.Rows.Add(raw)
                            DGW1.Rows(DGW1.Rows.Count - 1).Height = 30
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        End If
                    Else
                        If oReader("Section") <> OldBill Then
                            OldBill = oReader("Section")
                            raw = {oReader("Section"), oReader("TestName"), oReader("Value")}
                            DGW1.Rows.Add(raw)
                            DGW1.Rows(DGW1.Rows.Count - 1).Height = 30
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        Else
                            raw = {"", oReader("TestName"), oReader("Value")}
                            DGW1.Rows.Add(raw)
                            DGW1.Rows(DGW1.Rows.Count - 1).Height = 30
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        End If
                    End If
                Loop
            End If
            Conn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            ' Runs whether or not Open succeeded; exceptions other than MySqlException still go to
            ' the caller.
            Conn.Dispose()
        End Try
    End Sub

    Private Sub frmHistory_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
