' Stand-in for the program that PelvaLix updates, used both as the installed program and as the
' new version on the FTP server: it notes in started.log, next to itself, that it started, and says so.
Module Programa

    Sub Main()
        'The updater starts it by a Windows path, "folder\name.exe"
        Dim program As String = Environment.GetCommandLineArgs()(0).Replace("\", "/")
        IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetDirectoryName(program), "started.log"), program & vbNewLine)
        MsgBox(IO.Path.GetFileName(program) & " started", MsgBoxStyle.Information)
    End Sub

End Module
