' Stand-in for the Sepa service client (SepaService.exe), a separate program that is not in this
' repository. The setup embeds this build of it and unpacks it; started, it only says what it is.
Module SepaService

    Sub Main()
        Console.WriteLine("Sepa service client (stand-in) running from " & Reflection.Assembly.GetEntryAssembly().Location)
    End Sub

End Module
