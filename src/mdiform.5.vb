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
End Class
