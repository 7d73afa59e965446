Imports System.Reflection
Imports System.Threading

<Assembly: TestCollectionOrderer("Tests.ByName", "Tests")>

' The test harness: one UI thread for every form, message boxes and other modal dialogs answered and recorded,
' the test database (127.0.0.1:3307, loaded by scripts/test from db/schema.sql) and its own licence row.
Public Module Harness
    Public Const ConnectionString As String = "server=127.0.0.1;Port=3307;user id=laboratory;password=YOUR_PASSWORD;database=scanning"

    ' The texts of the message boxes shown since the last ClearMessages, each closed with Answer.
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    ' Called on the UI thread for any other modal form (InputBox, ShowDialog); it must close the form.
    ' Unset, the form is closed with Cancel.
    Public OnModal As Action(Of Form)

    Private uiThread As Thread
    Private host As Control
    Private ReadOnly started As New ManualResetEvent(False)

    ' Runs action on the UI thread and rethrows what it threw.
    Public Sub Run(ByVal action As Action)
        Start()
        Dim failure As Exception = Nothing
        host.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Function Run(Of T)(ByVal func As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = func())
        Return result
    End Function

    ' Lets the UI thread handle its queued messages and timers for a while.
    Public Sub Pump(Optional ByVal milliseconds As Integer = 300)
        Dim stopAt As Date = Now.AddMilliseconds(milliseconds)
        Run(Sub()
                Do While Now < stopAt
                    Application.DoEvents()
                    Thread.Sleep(10)
                Loop
            End Sub)
    End Sub

    Public Sub ClearMessages()
        SyncLock Messages
            Messages.Clear()
        End SyncLock
    End Sub

    Public Function LastMessage() As String
        SyncLock Messages
            Return If(Messages.Count = 0, "", Messages(Messages.Count - 1))
        End SyncLock
    End Function

    Private Sub Start()
        SyncLock started
            If uiThread IsNot Nothing Then Exit Sub
            PrepareIni()
            uiThread = New Thread(AddressOf UiLoop) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
            started.WaitOne()
        End SyncLock
    End Sub

    Private Sub UiLoop()
        ' An exception in an event handler is recorded as a message and the loop goes on.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        AddHandler Application.ThreadException, Sub(s, e)
                                                     SyncLock Messages
                                                         Messages.Add("error: " & e.Exception.Message)
                                                     End SyncLock
                                                 End Sub
        host = New Control()
        host.CreateControl()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf AnswerDialogs
        timer.Start()
        started.Set()
        Application.Run()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                SyncLock Messages
                    Messages.Add(If(field Is Nothing, f.Text, CStr(field.GetValue(f))))
                End SyncLock
                f.DialogResult = Answer
            ElseIf OnModal IsNot Nothing Then
                OnModal(f)
            Else
                f.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    ' Settings.ini beside the running exe points the program at the test database.
    Private Sub PrepareIni()
        IO.File.WriteAllText(IO.Path.Combine(Application.StartupPath, "Settings.ini"),
            "[ServerDetails]" & vbCrLf & "IPAddress=127.0.0.1" & vbCrLf & "MySQLPort=3307" & vbCrLf & "[CBCSettings]" & vbCrLf & "ListenCBC=no" & vbCrLf)
    End Sub

    ' The test's own licence row: valid for a year.
    Public Sub License()
        Exec("UPDATE scanning.Client SET `Validity`=@p0, `Expired`='0', `Reminder`='30';", Format(Now.AddYears(1), "yyyy-MM-dd"))
    End Sub

    Private Function Command(ByVal cn As MySqlConnection, ByVal sql As String, ByVal values() As Object) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, cn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd
    End Function

    Public Function Exec(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Using cn As New MySqlConnection(ConnectionString)
            cn.Open()
            Return Command(cn, sql, values).ExecuteNonQuery()
        End Using
    End Function

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cn As New MySqlConnection(ConnectionString)
            cn.Open()
            Return Command(cn, sql, values).ExecuteScalar()
        End Using
    End Function

    Private ReadOnly PdfFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ' Waits for the PDF printer to write a file, after since, whose text holds all of texts; returns its text.
    Public Function Printed(ByVal since As Date, ByVal ParamArray texts() As String) As String
        Dim stopAt As Date = Now.AddSeconds(30)
        Do
            If IO.Directory.Exists(PdfFolder) Then
                For Each p As String In IO.Directory.GetFiles(PdfFolder, "*.pdf")
                    If IO.File.GetLastWriteTime(p) < since Then Continue For
                    Dim run As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & p & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim text As String = run.StandardOutput.ReadToEnd()
                    run.WaitForExit()
                    If texts.All(Function(t) text.Contains(t)) Then Return text
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop Until Now > stopAt
        Return Nothing
    End Function

    Public Function Table(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Using cn As New MySqlConnection(ConnectionString)
            Dim dt As New DataTable()
            Call New MySqlDataAdapter(Command(cn, sql, values)).Fill(dt)
            Return dt
        End Using
    End Function
End Module

' The test classes run in the order of their names, wherever the tests are built (xunit's own order follows the
' assembly's path).
Public Class ByName
    Implements Xunit.ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal collections As IEnumerable(Of Xunit.Abstractions.ITestCollection)) As IEnumerable(Of Xunit.Abstractions.ITestCollection) Implements Xunit.ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) c.DisplayName, StringComparer.Ordinal)
    End Function
End Class
