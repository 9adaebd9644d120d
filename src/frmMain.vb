Imports System.IO


Public Class frmMain


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Both buttons are disabled so that a second click cannot start another action while
        ' exiting.
        Me.bntOK.Enabled = False
        Me.btnCancel.Enabled = False
        Me.ApplicationExit()

    End Sub

    Private Sub bntOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntOK.Click
        Me.bntOK.Enabled = False
        Me.btnCancel.Enabled = False

        Dim applicationPath As String = ""
        Me.InstallSepaServiceClient(applicationPath)

        Me.ApplicationExit()

    End Sub

    Sub ApplicationExit()

        Application.Exit()

    End Sub

    Private Sub InstallSepaServiceClient(ByRef applicationPath As String)

        Dim desktopFolder As String  'vb folderspec constants niet bruikbaar voor desktop
        Dim startupFolder As String  'idem

        Dim installFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        ' A trailing backslash is ensured so that plain concatenation gives valid paths.
        If Strings.Right(installFolder, 1) <> "\" Then installFolder = installFolder & "\"

        Dim freshInstall As Boolean

        'basis map
        If CheckFolder(installFolder & "Sepa service") = True Then
            'programma map
            If CheckFolder(installFolder & "Sepa service\Sepa service Client") = True Then
                If UnpackResource("SepaService.exe", installFolder & "Sepa service\Sepa service Client", "SepaService.exe", freshInstall) = True Then
                    If freshInstall = True Then
                        InfoBox("Installatie voltooid." & vbCrLf & "De instellingen zijn toegankelijk via de windows taakbalk.")
                    Else
                        InfoBox("De Sepa service client was al geinstalleerd en is nu bijgewerkt." & vbCrLf & "De instellingen zijn toegankelijk via de windows taakbalk.")
                    End If
                Else
                    If freshInstall = True Then
                        ErrorBox("Kan niet installeren: kon bestand niet uitpakken.")
                        Exit Sub
                    Else
                        ErrorBox("De Sepa service client was al geinstalleerd, maar kon niet bijgewerkt worden.")
                    End If
                End If
            Else
                ErrorBox("Kan niet installeren: map '" & installFolder & "Sepa service' is niet toegankelijk")
                Exit Sub
            End If
        Else
            ErrorBox("Kan niet installeren: map '" & installFolder & "' is niet toegankelijk")
            Exit Sub
        End If

        ' Starting the client and creating the shortcuts are only reached when the exe is at this
        ' path: installed now, or already there when an update failed.
        applicationPath = installFolder & "Sepa service\Sepa service Client\SepaService.exe"
        Try
            ' Quotes are needed because the path contains spaces, and Shell would otherwise cut
            ' the command at the first space, e.g. at "C:\Program".
            ' NormalFocus shows the window with focus. Shell does not wait for the client, and any
            ' launch error is ignored.
            Shell(ControlChars.Quote & applicationPath & ControlChars.Quote, AppWinStyle.NormalFocus)
        Catch Ex As Exception
        End Try

        'desktop snelkoppeling
        desktopFolder = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        CreateShortcut(installFolder & "Sepa service\Sepa service Client\SepaService.exe", desktopFolder & "\SepaService.lnk")
        'startmap snelkoppeling
        startupFolder = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        ' A shortcut in the Startup folder starts the client at every logon of this user.
        CreateShortcut(installFolder & "Sepa service\Sepa service Client\SepaService.exe", startupFolder & "\SepaService.lnk")

        'sluiten
        ApplicationExit()

    End Sub

    Private Sub CreateShortcut(ByVal executablePath As String, ByVal shortcutPath As String)
        Dim workingDirectory As String = GetFilePathFolder(executablePath)
        Trunc(workingDirectory, "\")

        Dim shortcut As MSjogren.Samples.ShellLink.VB.ShellShortcut
        Try
            shortcut = New MSjogren.Samples.ShellLink.VB.ShellShortcut(shortcutPath)
            With shortcut
                .Path = executablePath
                .WorkingDirectory = workingDirectory
                .Description = "Sepa service client"
                .Save()
            End With
        Catch ex As Exception
            ' A failure is only reported, so the install carries on.
            InfoBox("Snelkoppeling kon niet gemaakt worden.")
        End Try

    End Sub

End Class
