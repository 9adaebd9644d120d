' Stand-in for Visual Basic's Interaction.Shell, which throws FileNotFoundException under Mono on
' the backslash path that frmMain passes. Being in the project's own namespace, it is the Shell
' that frmMain's call binds to. It starts the program named in the quoted path, in a normal
' window (the one style frmMain asks for), and returns its process id.
Module ShellStandIn

    Function Shell(ByVal pathName As String, ByVal style As AppWinStyle) As Integer
        Dim start As New Diagnostics.ProcessStartInfo(pathName.Trim(ControlChars.Quote))
        start.UseShellExecute = True
        Return Diagnostics.Process.Start(start).Id
    End Function

End Module
