' Loads the main form's startup configuration and fills the day's entry grid. The server address
' and port come from an ini file, or from prompts that then create that file, and they build the
' shared MySQL connections. Over one connection, the code reads key/value rows from the client's
' Settings table into form fields and controls. It then reads the Client row, which sets license,
' web-database, email, SMS and lab details and decides menu access, and finally loads the DayView
' rows for the calendar's selected date into DGW1. Connection failures either end the program
' after a server dialog or offer a retry that reruns the whole method.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.IO.Ports
Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter
    Public Sub LoadSettings()
        ' Lowercased so that later comparisons need only match lowercase text.
        CBCSecurity = My.Settings.CBCSecurity.ToLower
        ' When the ini exists, each missing key falls back to the default given as the last
        ' argument. Otherwise the user is prompted and the answers are written out, so the next
        ' start takes this branch.
        If System.IO.File.Exists(iniFile) = True Then
            IPAddress = ReadIni(iniFile, "ServerDetails", "IPAddress", "localhost")
            ListenCBC = ReadIni(iniFile, "CBCSettings", "ListenCBC", "no")
            MySQLPort = ReadIni(iniFile, "ServerDetails", "MySQLPort", "3306")
            ' Only the text "no", in any letter case, unchecks the menu item; any other value,
            ' including an empty one, checks it.
            If ListenCBC.ToLower = "no" Then
                CBCLISTENToolStripMenuItem.Checked = False
            Else
                CBCLISTENToolStripMenuItem.Checked = True
            End If
        Else
            ' InputBox returns an empty string on Cancel, and that empty value is still written to
            ' the ini below.
            IPAddress = InputBox("Please Enter the Server Name or IP Address", "Please Enter the Server Name or IP Address", "LOCALHOST")
            MySQLPort = InputBox("Please Enter the Server PortNumber", "Please Enter the Server Port Number", "3306")
            ListenCBC = "no"
            writeIni(iniFile, "ServerDetails", "IPAddress", IPAddress)
            writeIni(iniFile, "ServerDetails", "MySQLPort", MySQLPort)
            writeIni(iniFile, "CBCSettings", "ListenCBC", ListenCBC)
            ' ListenCBC was just set to "no", so on a first run this branch always leaves the menu
            ' item unchecked.
            If ListenCBC.ToLower = "no" Then
                CBCLISTENToolStripMenuItem.Checked = False
            Else
                CBCLISTENToolStripMenuItem.Checked = True
            End If
        End If

        ' These three connections share the server and port read above. Only cn is opened in this
        ' method. CnWeb is built from the Client row below.
        cn = New MySqlConnection("server=" & IPAddress & ";Port=" & MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
        cn1 = New MySqlConnection("server=" & IPAddress & ";Port=" & MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")
        CBCcn = New MySqlConnection("server=" & IPAddress & ";Port=" & MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=scanning")

        ' Runs through the client's schema named by ClientID, which is spliced into each query
        ' text.
        Dim arr(2) As String
        Query = "SELECT * FROM `" & ClientID & "`.`Settings` ;"
        ' The shared read field holds one reader at a time, and each reader is closed before the
        ' next ExecuteReader on cn, because a MySQL connection allows only one open reader.
        Try
            cn.Open()
            Dim com As New MySqlCommand(Query, cn)
            read = com.ExecuteReader
            If read.HasRows Then
                ' Each Settings row is an Item/Value pair. Rows with a null Value are skipped,
                ' Item names must match exactly after trimming, and unknown Items are ignored. If
                ' an Item appears twice, the later row overwrites the earlier one.
                Do While read.Read
                    If Not IsDBNull(read!Value) Then
                        If Trim(read!Item) = "Barcode Printer" Then
                            BcodePrinter = Trim(read!Value)
                        ElseIf Trim(read!Item) = "PanelPosition" Then
                            ' Only "left", in any case, docks the panel left; every other value
                            ' docks it right.
                            If Trim(read!Value).ToLower = "left" Then
                                Panel1.Dock = DockStyle.Left
                            Else
                                Panel1.Dock = DockStyle.Right
                            End If
                        ElseIf Trim(read!Item) = "BackupProgram" Then
                            BkupCmd = Trim(read!Value)
                        ElseIf Trim(read!Item) = "BackupFolder" Then
                            BkupFolder = Trim(read!Value)
                        ElseIf Trim(read!Item) = "EntryStart" Then
                            CusStart = Trim(read!Value)
                        ElseIf Trim(read!Item) = "Screen Lock Interval" Then
                            ' The stored number is multiplied by 100000 to give the timer's
                            ' millisecond interval, so "0.5" gives 50000 ms and "1" gives 100000
                            ' ms. CDbl throws on text that is not a number.
                            Timer1.Interval = CInt(CDbl(Trim(read!Value)) * 100000)
                        ElseIf Trim(read!Item) = "AutoRecieve" Then
                            AutoRecieve = Trim(read!Value)
                        ElseIf Trim(read!Item) = "PrintLock" Then
                            PrintLock = Trim(read!Value)
                        ElseIf Trim(read!Item) = "OldBillEdit" Then
                            OldBillEditHours = Trim(read!Value)
                        ElseIf Trim(read!Item) = "Bill Printer" Then
                            BillPrinter = Trim(read!Value)
                        ElseIf Trim(read!Item) = "Report Printer" Then
                            ReportPrinter = Trim(read!Value)
                        ElseIf Trim(read!Item) = "AbnormalAlert" Then
                            AbnormalAlert = Trim(read!Value)
                        ElseIf Trim(read!Item) = "ShowLabDetails" Then
                            ' From here on, most flag-like values are lowercased, while printer
                            ' names, barcode type, result style and the SMS credentials keep their
                            ' case.
                            ShowLAB = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "EnableCulture" Then
                            EnableCulture = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "ShowMethods" Then
                            ShowMethods = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "NeverEditApproved" Then
                            NeverEdit = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "ShowGroupHeading" Then
                            ShowHeading = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "AutoPrintBill" Then
                            AutoPrint = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "CBCPort" Then
                            PortCBC = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "AutoCBC" Then
                            AutoCBC = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "CBCBaudRate" Then
                            BaudCBC = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "ShowIPOP" Then
                            showIpOp = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "PrintTestRequest" Then
                            PrintTestRequest = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "ReportFontName" Then
                            rptFontname = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "ReportFontSize" Then
                            ' Val reads only the leading number, so "10pt" gives 10 and text with
                            ' no leading digits gives 0.
                            rptFontsize = Val(Trim(read!Value))
                        ElseIf Trim(read!Item) = "BarcodePrinting" Then
                            BarcodePrinting = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "DuplicateBill" Then
                            DuplicateBill = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "BarcodeType" Then
                            BarcodeType = Trim(read!Value)
                        ElseIf Trim(read!Item) = "ResultStyle" Then
                            ResultStyle = Trim(read!Value)
                        ElseIf Trim(read!Item) = "NewReport" Then
                            NewReport = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "AutoSaveDoctors" Then
                            AutoSaveDoctors = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "AutoSaveLocations" Then
                            AutoSaveLocations = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "AutoBoldAbnormal" Then
                            AutoBoldAbnormal = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "ResultAlign" Then
                            ResultAlign = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "TopMargin" Then
                            TopMargin = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "BottomMargin" Then
                            BottomMargin = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "PDFTopMargin" Then
                            PDFTopMargin = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "PDFBottomMargin" Then
                            PDFBottomMargin = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "AutoSendSMS" Then
                            AutoSendSMS = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "PanelWidth" Then
                            PanelWidth = Trim(read!Value).ToLower
                            ' A stored 0 sizes the panel to Calendar1's width; for example, "250"
                            ' sets 250 pixels, while "0" copies the calendar width.
                            If PanelWidth = 0 Then
                                Panel1.Width = Calendar1.Width
                            Else
                                Panel1.Width = PanelWidth
                            End If
                        ElseIf Trim(read!Item) = "SMSUserName" Then
                            SMSUserID = Trim(read!Value)
                        ElseIf Trim(read!Item) = "SMSPassword" Then
                            SMSPassword = Trim(read!Value)
                        ElseIf Trim(read!Item) = "SMSSenderID" Then
                            SMSSenderID = Trim(read!Value)
                        ElseIf Trim(read!Item) = "SMSUpload" Then
                            SMSUpload = Trim(read!Value).ToLower
                        ElseIf Trim(read!Item) = "PDFSMSFolder" Then
                            SMSPDFFOLDER = Trim(read!Value).ToLower
                        End If
                    End If
                Loop
            End If
            read.Close()
            'Get Client Details
            Query = "SELECT * FROM `" & ClientID & "`.`Client` ;"
            Dim com1 As New MySqlCommand(Query, cn)
            read = com1.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' If the Client table holds several rows, each one overwrites these fields and
                    ' the last row wins. If it holds none, the fields keep their earlier values.
                    Clients = Trim(read!Clients)
                    Validity = Trim(read!Validity)
                    Features = Trim(read!Features)
                    WebUid = Trim(read!UserID)
                    WebPwd = Trim(read!Password)
                    WebDB = Trim(read!DB)
                    WebServer = Trim(read!Server)
                    LicExpired = Trim(read!Expired)
                    Reminder = Trim(read!Reminder)
                    CBCIntegration = Trim(read!CBCIntegration).ToLower
                    FromEmail = Trim(read!Email)
                    EmailPassword = Trim(read!EmailPassword)
                    EmailServer = Trim(read!EmailServer)
                    SmsString1 = Trim(read!SMSString1)
                    SmsString2 = Trim(read!SMSString2)
                    SMTPPort = Trim(read!SMTPPort)
                    SSLEnabled = Trim(read!SSLEnabled).ToLower
                    LabName = Trim(read!NAME)
                    LabAddress = Trim(read!Address)
                    LabTime = Trim(read!Timing)
                    LabTel = Trim(read!Phone)
                Loop
            End If
            ' The web connection takes its server, user, password and database from the Client
            ' row, but reuses MySQLPort from the ini. It is only built here, not opened.
            CnWeb = New MySqlConnection("server=" & WebServer & ";Port=" & MySQLPort & ";user id=" & WebUid & ";password=" & WebPwd & ";database=" & WebDB)
            ' The three levels differ as follows. "1" disables or hides most menus. "2" enables
            ' them except accounting, and "3" enables accounting too. Activity logs and the listen
            ' item stay off in all three. UserAdmin is touched only by "1", and any other value
            ' leaves every control as designed.
            If Features = "1" Then
                tlsAcc.Enabled = False ' Accountings
                UserAdmin.Visible = False
                CBCLISTENToolStripMenuItem.Visible = False
                ActivityLogsToolStripMenuItem.Enabled = False
                Locations.Enabled = False
                DoctorsList.Enabled = False
                LockScreen1.Enabled = False
                TlsCustomer.Enabled = False
                tlsReport.Enabled = False
            ElseIf Features = "2" Then
                tlsAcc.Enabled = False
                CBCLISTENToolStripMenuItem.Visible = False
                ActivityLogsToolStripMenuItem.Enabled = False
                Locations.Enabled = True
                DoctorsList.Enabled = True
                LockScreen1.Enabled = True
                TlsCustomer.Enabled = True
                tlsReport.Enabled = True
            ElseIf Features = "3" Then
                tlsAcc.Enabled = True
                CBCLISTENToolStripMenuItem.Visible = False
                ActivityLogsToolStripMenuItem.Enabled = False
                Locations.Enabled = True
                DoctorsList.Enabled = True
                LockScreen1.Enabled = True
                TlsCustomer.Enabled = True
                tlsReport.Enabled = True
            End If
            read.Close()
            ' Both sides are compared as text in two-digit day, abbreviated month, four-digit year
            ' form. InvariantCulture keeps .NET's month abbreviation in the same English form that
            ' MySQL's %b produces. The Time column uses %h, a 12-hour clock with no AM/PM, so
            ' 14:30 shows as 02:30.
            Query = "SELECT  BillNo, Name,Age,Status, date_format(`Date`,_utf8'%h:%i') as Time FROM `" & ClientID & "`.`DayView`" _
                & " where  date_format(`Date`, _utf8'%d-%b-%Y')='" & Calendar1.SelectionRange.Start.Date.ToString("dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture) & "' "
            Dim com2 As New MySqlCommand(Query, cn)
            read = com2.ExecuteReader
            ' The grid is emptied even when the day has no rows, so an old day's entries never
            ' stay on screen.
            DGW1.Rows.Clear()
            If read.HasRows Then
                Dim st As String
                Do While read.Read
                    st = read!STATUS
                    ' Rows with status "-1" are left out of the grid entirely.
                    If Not st = "-1" Then
                        raw = New String() {read!BillNo, read!NAME, read!Age, read!Time}
                        Me.DGW1.Rows.Add(raw)
                        ' Statuses 1, 5, 6, 7 and 9 colour the new row green, and every other
                        ' status colours it red. Rows.Count - 1 is the row just added.
                        If st = "1" Or st = "5" Or st = "6" Or st = "7" Or st = "9" Then
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                        Else
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    End If
                Loop
                ' Set only when the reader returned rows; on an empty day the label keeps its
                ' previous text.
                LblStatus.Text = CStr(DGW1.Rows.Count)
            End If

            cn.Close()
        Catch ex As MySqlException
            ' For error number 1042, the server dialog opens with the current address filled in.
            ' The settings, as they stand after the dialog, are saved only when both address and
            ' port are non-empty.
            If ex.Number = 1042 Then
                DlgDB.TxtIP.Text = IPAddress
                DlgDB.ShowDialog()
                If Not IPAddress = "" And Not MySQLPort = "" Then
                    writeIni(iniFile, "ServerDetails", "IPAddress", IPAddress)
                    writeIni(iniFile, "ServerDetails", "MySQLPort", MySQLPort)
                End If
                ' End stops the application at once, so the new settings take effect only on the
                ' next start.
                MsgBox("Please open the Software again")
                End
            Else
                ' For other MySQL errors the message is shown; Retry runs the load again and
                ' Cancel lets the method carry on.
                ' Exceptions that are not MySqlException are not caught here.
                If MessageBox.Show("Cannot connect to database: " & ex.Message, _
                    "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = DialogResult.Retry Then
                    ' Retry calls this method again from the top, so the ini is reread and cn is
                    ' rebuilt. Each retry nests one more call.
                    cn.Dispose()
                    LoadSettings()
                End If
            End If
        Finally
            ' This disposes whatever cn refers to now, which after a retry is the connection built
            ' by the inner call.
            cn.Dispose()
        End Try
        ' Runs after success, after Cancel and after a retry returns, so the grid starts with no
        ' row highlighted.
        DGW1.ClearSelection()
    End Sub
End Class
