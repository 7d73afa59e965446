Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Reads key from [section] of the ini file. Section and key names are matched without regard
    ''' to case; a missing key gives defaultValue.
    ''' </summary>
    Public Function ReadIni(ByVal file As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim inSection As Boolean = False
        For Each line As String In IO.File.ReadAllLines(file)
            If line.Trim.StartsWith("[") Then
                inSection = (line.Trim.ToLower = "[" & section.ToLower & "]")
            ElseIf inSection And line.Contains("=") Then
                If line.Split("="c)(0).Trim.ToLower = key.ToLower Then Return line.Substring(line.IndexOf("=") + 1).Trim
            End If
        Next
        Return defaultValue
    End Function

    ''' <summary>
    ''' Writes key=value into [section] of the ini file, replacing the key's line if it is there,
    ''' else adding the key (and the section) to the file.
    ''' </summary>
    Public Sub writeIni(ByVal file As String, ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As New List(Of String)
        If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
        Dim i As Integer = lines.FindIndex(Function(l) l.Trim.ToLower = "[" & section.ToLower & "]")
        If i < 0 Then
            lines.Add("[" & section & "]")
            i = lines.Count - 1
        End If
        i += 1
        Do While i < lines.Count AndAlso Not lines(i).Trim.StartsWith("[")
            If lines(i).Contains("=") AndAlso lines(i).Split("="c)(0).Trim.ToLower = key.ToLower Then Exit Do
            i += 1
        Loop
        If i < lines.Count AndAlso Not lines(i).Trim.StartsWith("[") Then
            lines(i) = key & "=" & value
        Else
            lines.Insert(i, key & "=" & value)
        End If
        IO.File.WriteAllLines(file, lines)
    End Sub

    ''' <summary>
    ''' Writes one row to the activity log: 52 login, 53 logout/lock/close, 54 failed login,
    ''' 12 password change. It has a connection of its own, since callers may still hold a reader
    ''' open on cn.
    ''' </summary>
    Public Sub UpdateLog(ByVal user As String, ByVal id As Object, ByVal code As Integer)
        LogCn = New MySql.Data.MySqlClient.MySqlConnection("server=" & IPAddress & ";Port=" & MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
        LogQuery = "INSERT INTO `" & ClientID & "`.`ActivityLog` (`User`, `RefID`, `Code`, `Date`) VALUES (@user, @id, @code, NOW());"
        Try
            LogCn.Open()
            Dim COMM As New MySql.Data.MySqlClient.MySqlCommand(LogQuery, LogCn)
            COMM.Parameters.AddWithValue("@user", user)
            COMM.Parameters.AddWithValue("@id", id)
            COMM.Parameters.AddWithValue("@code", code)
            COMM.ExecuteNonQuery()
            LogCn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            LogCn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the analyser's serial port with the CBCPort and CBCBaudRate settings and starts
    ''' CBCTimer, which reads it. On failure comOpen stays False and the program goes on without it.
    ''' </summary>
    Public Sub OpenCBCPort()
        Try
            CbcPort.PortName = PortCBC
            CbcPort.BaudRate = BaudCBC
            CbcPort.Open()
            comOpen = True
            CBCStat.Text = CBCMake & " CBC : listening on " & PortCBC
            CBCStat.Visible = True
            CBCTimer.Start()
        Catch ex As Exception
            MsgBox("Cannot open the CBC port " & PortCBC & " : " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Makes and accepts no key: the Client row is read again and the login is unlocked only when
    ''' that row is itself valid (Reminder not 0, not Expired, Validity not passed).
    ''' </summary>
    Public Sub ExtendLicense()
        LoadSettings()
        If Not Reminder = 0 AndAlso LicExpired = 0 AndAlso DateDiff(DateInterval.Day, Date.Parse(Now), Date.Parse(Validity)) >= 0 Then
            LicPanel.Visible = False
            BtnGo.Enabled = True
            MsgBox("The License is valid till " & Validity)
        Else
            MsgBox("No valid License found. Please contact customer support to activate the License")
        End If
    End Sub

    ''' <summary>
    ''' Takes what the analyser sent: CbcPort's data when the port is open, else what is already in
    ''' readBuffer. A Mindray result message (HL7 v2, VT ... FS CR) is stored once it is whole: the OBR
    ''' sample number (the bill number) into mispa.Sample and each numeric OBX value into mispa.tests, where the
    ''' PDF report reads them, and the same into sysmex.sample and sysmex.tests, where FrmCBC and tech's CBC button do.
    ''' </summary>
    Private Sub CBCTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBCTimer.Tick
        If comOpen Then
            ByteToRead = CbcPort.BytesToRead
            If ByteToRead > 0 Then readBuffer = CbcPort.ReadExisting()
        End If
        totalBuffer &= readBuffer
        readBuffer = String.Empty
        byteEnd = {ChrW(11), ChrW(28), ChrW(13)}
        Bytenumber = InStr(totalBuffer, byteEnd(1) & byteEnd(2))
        If Bytenumber = 0 Then Exit Sub
        Dim msg As String = Mid(totalBuffer, 1, Bytenumber - 1)
        totalBuffer = Mid(totalBuffer, Bytenumber + 2)
        msg = Mid(msg, InStr(msg, byteEnd(0)) + 1)
        Dim seq As String = ""
        Dim n As Integer = 0
        Try
            CBCcn.Open()
            For Each seg As String In msg.Split(byteEnd(2))
                Dim f() As String = seg.Split("|"c)
                If f(0) = "OBR" AndAlso f.Length > 3 Then
                    ' A sample sent again replaces its earlier values.
                    seq = f(3)
                    CBCQuery = "DELETE FROM `mispa`.`tests` WHERE `SEQ`=@seq; INSERT INTO `mispa`.`Sample` (`SEQ`, `SID`, `PID`, `Date`) VALUES (@seq, @seq, @seq, NOW());" &
                        "DELETE `t` FROM `sysmex`.`tests` `t` JOIN `sysmex`.`sample` `s` ON `t`.`SID`=`s`.`ID` WHERE `s`.`SID`=@seq; DELETE FROM `sysmex`.`sample` WHERE `SID`=@seq; INSERT INTO `sysmex`.`sample` (`SID`, `Date`) VALUES (@seq, NOW());"
                    Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(CBCQuery, CBCcn)
                    cmd.Parameters.AddWithValue("@seq", seq)
                    cmd.ExecuteNonQuery()
                ElseIf f(0) = "OBX" AndAlso f.Length > 8 AndAlso seq <> "" AndAlso f(2) = "NM" Then
                    CBCQuery = "INSERT INTO `mispa`.`tests` (`SEQ`, `TestName`, `TestCode`, `Value`, `Unit`, `Range`, `Flag`, `Order`) VALUES (@seq, @code, @code, @value, @unit, @range, @flag, @order);" &
                        "INSERT INTO `sysmex`.`tests` (`SID`, `TestName`, `TestCode`, `Value`, `Unit`, `Range`, `Flag`) SELECT MAX(`ID`), @code, @code, @value, @unit, @range, @flag FROM `sysmex`.`sample` WHERE `SID`=@seq;"
                    Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(CBCQuery, CBCcn)
                    cmd.Parameters.AddWithValue("@seq", seq)
                    cmd.Parameters.AddWithValue("@code", Mid(f(3), InStr(f(3), "^") + 1).Split("^"c)(0))
                    cmd.Parameters.AddWithValue("@value", f(5))
                    cmd.Parameters.AddWithValue("@unit", f(6))
                    cmd.Parameters.AddWithValue("@range", f(7))
                    cmd.Parameters.AddWithValue("@flag", f(8))
                    cmd.Parameters.AddWithValue("@order", Val(f(1)))
                    cmd.ExecuteNonQuery()
                    n += 1
                End If
            Next
            CBCcn.Close()
            CBCStat.Text = CBCMake & " CBC : Sample " & seq & " received, " & n & " values"
            CBCStat.Visible = True
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            CBCcn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Backup Settings: the backup is written into the folder chosen here when the program closes.
    ''' </summary>
    Private Sub CreateDataStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateDataStructureToolStripMenuItem.Click
        Dim fbd As New FolderBrowserDialog
        fbd.Description = "Select the Backup Folder"
        fbd.SelectedPath = My.Settings.BackupFolder
        If fbd.ShowDialog() = DialogResult.OK Then
            My.Settings.BackupFolder = fbd.SelectedPath.TrimEnd("\"c) & "\"
            My.Settings.Save()
            MsgBox("Backup Folder : " & My.Settings.BackupFolder)
        End If
    End Sub

    Private Sub EditDefaultValuesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDefaultValuesToolStripMenuItem.Click
        With FrmDrList
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            .Text = "DefaultValues"
        End With
    End Sub

    Private Sub Locations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Locations.Click
        With FrmDrList
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            .Text = "Location"
        End With
    End Sub

    Private Sub HideCalendar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCalendar.CheckedChanged
        Calendar1.Visible = Not HideCalendar.Checked
    End Sub

    Private Sub HidePrinted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HidePrinted.CheckedChanged
        PopulateTree()
    End Sub

    Private Sub ThisDayName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThisDayName.TextChanged
        PopulateTree()
    End Sub

    Private Sub dailycollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dailycollection.Click
        With FrmStatements
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub ProcessPDFFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessPDFFileToolStripMenuItem.Click
        With frmPDFProcess
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub PaymentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaymentsToolStripMenuItem.Click
        With FrmPayments
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub ExtendLicense1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendLicense1.Click
        ExtendLicense()
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub LicPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LicPanel.Paint

    End Sub

    Private Sub MenuStrip1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MenuStrip1.KeyPress

    End Sub
End Class
