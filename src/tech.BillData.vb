Imports MySql.Data.MySqlClient

Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the bill's status. BillStatus follows only when a row was updated.
    ''' </summary>
    Public Sub UpdateBill(ByVal BillNo As String, ByVal Status As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`Bill` SET `Status`=@Status WHERE `BillNo`=@BillNo;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Status", Status)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            If cmd.ExecuteNonQuery > 0 Then
                mdiform.BillStatus = Status
            Else
                MsgBox("Record is not Updated")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes every grid row back to its Tests row by the hidden ID in column 0. The row's place in
    ''' the grid is kept in Order, so rows moved up or down stay there when the bill is loaded again.
    ''' </summary>
    Private Sub UpdateTests(ByVal BillNo As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`Tests` SET `Value`=@Value, `Flag`=@Flag, `Unit`=@Unit, `Range`=@Range, `Comments`=@Comments, `Order`=@Order WHERE `ID`=@ID and `BillNo`=@BillNo;"
        Try
            cn.Open()
            For Each row As DataGridViewRow In DGW1.Rows
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@Value", row.Cells(2).Value & "")
                cmd.Parameters.AddWithValue("@Flag", row.Cells(3).Value & "")
                cmd.Parameters.AddWithValue("@Unit", row.Cells(4).Value & "")
                cmd.Parameters.AddWithValue("@Range", row.Cells(5).Value & "")
                cmd.Parameters.AddWithValue("@Comments", row.Cells(8).Value & "")
                cmd.Parameters.AddWithValue("@Order", row.Index)
                cmd.Parameters.AddWithValue("@ID", row.Cells(0).Value)
                cmd.Parameters.AddWithValue("@BillNo", BillNo)
                cmd.ExecuteNonQuery()
            Next
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with the bill's tests: 0 ID, 1 TestName, 2 Value, 3 flags, 4 Unit, 5 Range,
    ''' 6 Section, 7 Method, 8 Comments, 9 TestID. Group rows (TestID "G...") are the DarkSeaGreen
    ''' heading rows; with ChkHead ("Hide Group Name") they are marked HideThis. Blank values then
    ''' get their default, and the patient labels and fields are set.
    ''' </summary>
    Public Sub LoadResults(ByVal BillNo As String)
        DGW1.AllowUserToAddRows = False
        DGW1.Rows.Clear()
        Query = "SELECT `ID`,`TestName`,`Value`,`Flag`,`Unit`,`Range`,`Section`,`Method`,`Comments`,`TestID` FROM `" & mdiform.ClientID & "`.`Tests` WHERE `BillNo`=@BillNo ORDER BY `Order`,`ID`;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            read = cmd.ExecuteReader
            While read.Read
                Dim n As Integer = DGW1.Rows.Add(read("ID"), read("TestName"), read("Value"), read("Flag"), read("Unit"), read("Range"), read("Section"), read("Method"), read("Comments"), read("TestID"))
                If Mid(read("TestID"), 1, 1) = "G" Then
                    DGW1.Rows(n).DefaultCellStyle.BackColor = Color.DarkSeaGreen
                    If ChkHead.Checked Then DGW1.Rows(n).Cells(3).Value = "HideThis"
                End If
            End While
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        LoadDefValues()
        SetCustomerDetails(BillNo)
        lblName.Text = CustomerName
    End Sub

    ''' <summary>
    ''' Stamps the report release date on the bill.
    ''' </summary>
    Private Sub UpdateDate(ByVal BillNo As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`Bill` SET `ReportDate`=@ReportDate WHERE `BillNo`=@BillNo;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ReportDate", Now)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            cmd.ExecuteNonQuery()
            cn.Close()
            RepDate.Value = Now
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Public Function GetCustID(ByVal BillNo As String) As String
        Dim CustID As String = ""
        Query = "SELECT `cID` FROM `" & mdiform.ClientID & "`.`Bill` WHERE `BillNo`=@BillNo;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            CustID = cmd.ExecuteScalar & ""
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return CustID
    End Function

    ''' <summary>
    ''' Reads the patient and bill fields the report prints: CustomerId, CustomerName, cAge, cSex
    ''' (Sex "True" is Male), DoctorName, RegDate and ReportDate, and the two date pickers.
    ''' </summary>
    Private Sub SetCustomerDetails(ByVal BillNo As String)
        Query = "SELECT `cID`,`Title`,`NAME`,`Age`,`Month`,`Sex`,`Doctor`,`Date`,`ReportDate` FROM `" & mdiform.ClientID & "`.`DayView` WHERE `BillNo`=@BillNo;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            read = cmd.ExecuteReader
            While read.Read
                CustomerId = read("cID")
                CustomerName = Trim(Trim(read("Title")) & " " & Trim(read("NAME")))
                cAge = IIf(Val(read("Age")) <> 0, read("Age"), "") & Trim(read("Month"))
                cSex = IIf(read("Sex") = "True", "Male", "Female")
                DoctorName = read("Doctor")
                BilledDate.Value = read("Date")
                RegDate = Format(read("Date"), "dd-MMM-yyyy hh:mm tt")
                ReportDate = ""
                If Not IsDBNull(read("ReportDate")) Then
                    RepDate.Value = read("ReportDate")
                    ReportDate = Format(read("ReportDate"), "dd-MMM-yyyy hh:mm tt")
                End If
            End While
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The signature image and the two lines under it (name, designation) of the logged-in user.
    ''' </summary>
    Private Sub SetSignDetails()
        TechSign = Nothing
        Query = "SELECT `USERNAME`,`Designation`,`Signature` FROM `" & mdiform.ClientID & "`.`login` WHERE `ID`=@ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", mdiform.TechID)
            read = cmd.ExecuteReader
            While read.Read
                TechName = read("USERNAME")
                Designation = read("Designation")
                If Not IsDBNull(read("Signature")) Then TechSign = New System.IO.MemoryStream(CType(read("Signature"), Byte()))
            End While
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        TechDetails = TechName & vbCr & Designation
    End Sub

    ''' <summary>
    ''' The letterhead images from the Client row, as frmPDFProcess reads them.
    ''' </summary>
    Private Sub SetHeaderNFooter()
        Header = Nothing
        Footer = Nothing
        Query = "SELECT `Header`, `Footer` FROM `" & mdiform.ClientID & "`.`Client`;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            While read.Read
                If Not IsDBNull(read("Header")) Then Header = New System.IO.MemoryStream(CType(read("Header"), Byte()))
                If Not IsDBNull(read("Footer")) Then Footer = New System.IO.MemoryStream(CType(read("Footer"), Byte()))
            End While
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The culture group's rows follow its own row in the order of its member list, and a member
    ''' group (the sensitivity panel) is followed by its members. BiogramStart is the panel's offset
    ''' from the culture row and CultureEnd the index of the block's last row.
    ''' </summary>
    Private Sub FindEnd(ByVal Code As String)
        Dim Start As Integer
        For Each row As DataGridViewRow In DGW1.Rows
            If row.Cells(9).Value = Code Then
                Start = row.Index
                Exit For
            End If
        Next
        CultureEnd = Start
        For Each Item As String In TestGroup.GetTestsFromGroup(Mid(Code, 2)).Split(",")
            If Item <> "" Then
                CultureEnd += 1
                If Mid(Item, 1, 1) = "G" Then
                    BiogramStart = CultureEnd - Start
                    CultureEnd += TestGroup.GetTestsFromGroup(Mid(Item, 2)).Split(",").Count(Function(x) x <> "")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The web database is another server, so the customer's values are written into the SQL text.
    ''' "" when the bill has no customer.
    ''' </summary>
    Private Function GetCustDetails(ByVal BillNo As String) As String
        Dim Values As String = WebValues("SELECT `CID`,`Title`,`NAME`,`Sex`,`AGE`,`Month`,`Phone`,`Email`,`Location`,`Password` FROM `" & mdiform.ClientID & "`.`Customer` WHERE `CID`=(SELECT `cID` FROM `" & mdiform.ClientID & "`.`Bill` WHERE `BillNo`=@BillNo);", BillNo)
        If Values = "" Then Return ""
        Return "REPLACE INTO `Customer` (`CID`,`Title`,`NAME`,`Sex`,`AGE`,`Month`,`Phone`,`Email`,`Location`,`Password`) VALUES " & Values & ";"
    End Function

    ''' <summary>
    ''' Replaces the bill's results on the web with the rows of Tests.
    ''' </summary>
    Private Function GetSampleDetails(ByVal BillNo As String) As String
        Dim Values As String = WebValues("SELECT `BillNo`,(SELECT `cID` FROM `" & mdiform.ClientID & "`.`Bill` WHERE `BillNo`=@BillNo),`TestID`,`TestName`,`Value`,`Unit`,`Range`,`Section`,`Comments` FROM `" & mdiform.ClientID & "`.`Tests` WHERE `BillNo`=@BillNo ORDER BY `Order`,`ID`;", BillNo)
        Return "DELETE FROM `Results` WHERE `BillNo`='" & MySqlHelper.EscapeString(BillNo) & "'; INSERT INTO `Results` (`BillNo`,`CID`,`TestID`,`TestName`,`Value`,`Unit`,`Range`,`Section`,`Comments`) VALUES " & Values & ";"
    End Function

    ''' <summary>
    ''' The rows of a query as SQL value lists: ('a','b'),('c','d').
    ''' </summary>
    Private Function WebValues(ByVal Sql As String, ByVal BillNo As String) As String
        Dim Values As String = ""
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Sql, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            read = cmd.ExecuteReader
            While read.Read
                Dim Fields As New List(Of String)
                For i As Integer = 0 To read.FieldCount - 1
                    Fields.Add("'" & MySqlHelper.EscapeString(read(i).ToString) & "'")
                Next
                Values &= IIf(Values = "", "", ",") & "(" & String.Join(",", Fields) & ")"
            End While
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return Values
    End Function
End Class
