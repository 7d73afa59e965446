' Stand-in for mysqldump.exe, the MySQL backup program that jalmeTo runs from its own folder when the main
' window closes. It hands its arguments on to Debian's /usr/bin/mysqldump, with the Windows "\" of the output
' path turned into "/", and returns mysqldump's exit code.
Module MysqlDump
    Function Main(ByVal args() As String) As Integer
        Dim dump As New Process()
        dump.StartInfo.FileName = "/usr/bin/mysqldump"
        dump.StartInfo.Arguments = String.Join(" ", args.Select(Function(a) """" & a.Replace("\", "/") & """"))
        dump.StartInfo.UseShellExecute = False
        dump.Start()
        dump.WaitForExit()
        Return dump.ExitCode
    End Function
End Module
