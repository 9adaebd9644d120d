<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the whole setup through its own application object; the tests share the install folder and
''' shortcut paths, which is why parallel runs are disabled for the assembly.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Where the setup is expected to put the client; tests check for it and delete its folders
    ''' afterwards.
    ''' </summary>
    Private Shared ReadOnly ClientExe As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sepa service\Sepa service Client\SepaService.exe"

    ' Starts the program as its own Main does and, once its window is idle, hands the window to
    ' act. Message boxes are answered OK, and their texts returned.
    Private Shared Function RunProgram(ByVal act As Action(Of SepaServiceSetup.frmMain)) As List(Of String)
        Dim messages As New List(Of String)
        ' Idle fires many times, so this flag makes act run only once.
        Dim acted As Boolean = False
        Dim onIdle As EventHandler =
            Sub()
                Dim forms As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
                ' Message boxes are found by their form's type name and their text is read from a
                ' non-public field; setting DialogResult closes the modal box as if OK were
                ' pressed.
                For Each box As Form In forms.Where(Function(f) f.GetType().Name = "MessageBoxForm")
                    messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                    box.DialogResult = DialogResult.OK
                Next
                Dim main As SepaServiceSetup.frmMain = forms.OfType(Of SepaServiceSetup.frmMain)().FirstOrDefault()
                ' Waits until the main window is shown before acting, so the form is fully loaded
                ' when act runs.
                If Not acted AndAlso main IsNot Nothing AndAlso main.Visible Then
                    acted = True
                    act(main)
                End If
            End Sub
        AddHandler Application.Idle, onIdle
        Try
            Dim program As New SepaServiceSetup.My.MyApplication()
            ' Run returns only when the application ends, so act must close the form itself or
            ' trigger something that ends the program.
            program.Run(New String() {})
        Finally
            ' Removed in Finally so a later test never receives this handler, even when Run
            ' throws.
            RemoveHandler Application.Idle, onIdle
        End Try
        ' Fails when the program ended before its window was ever visible.
        Assert.True(acted)
        Return messages
    End Function

    <Fact>
    Public Sub WindowOpensWithQuestionAndButtons()
        Dim seen As String = ""
        RunProgram(Sub(form)
                       seen = String.Join("|", form.Icon IsNot Nothing, form.Label1.Text, form.bntOK.Text, form.btnCancel.Text)
                       form.Close()
                   End Sub)
        Assert.Equal("True|Wilt u de Sepa service client installeren?|OK|Annuleren", seen)
    End Sub

    <Fact>
    Public Sub CancelDisablesButtonsInstallsNothingAndEnds()
        Dim enabled As String = ""
        Dim messages As List(Of String) = RunProgram(Sub(form)
                                                         form.btnCancel.PerformClick()
                                                         enabled = form.bntOK.Enabled & "|" & form.btnCancel.Enabled
                                                     End Sub)
        Assert.Equal("False|False", enabled)
        Assert.Empty(messages)
        Assert.False(File.Exists(ClientExe))
    End Sub

    <Fact>
    Public Sub OkInstallsClientAndShortcuts()
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' The desktop folder may not exist on a test machine; it is created here and removed
        ' afterwards only if this test made it.
        Dim makeDesktop As Boolean = Not Directory.Exists(desktop)
        Dim shortcuts() As String = {desktop & "\SepaService.lnk", Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\SepaService.lnk"}
        If makeDesktop Then Directory.CreateDirectory(desktop)
        Try
            Dim messages As List(Of String) = RunProgram(Sub(form) form.bntOK.PerformClick())

            Assert.Equal({"Installatie voltooid." & vbCrLf & "De instellingen zijn toegankelijk via de windows taakbalk."}, messages)
            Assert.True(File.Exists(ClientExe))
            Assert.All(shortcuts, Sub(shortcut) Assert.True(File.Exists(shortcut), shortcut))
        Finally
            ' File.Delete does not throw for a missing file, so cleanup also works after a failed
            ' install.
            Array.ForEach(shortcuts, AddressOf File.Delete)
            If makeDesktop Then Directory.Delete(desktop)
            ' Two GetDirectoryName steps climb from SepaService.exe to the "Sepa service" folder,
            ' so the whole installed tree is removed.
            Dim installed As String = Path.GetDirectoryName(Path.GetDirectoryName(ClientExe))
            If Directory.Exists(installed) Then Directory.Delete(installed, True)
        End Try
    End Sub

    <Fact>
    Public Sub OkWhereFolderIsNotAccessibleMakesNoShortcut()
        Dim installed As String = Path.GetDirectoryName(Path.GetDirectoryName(ClientExe))
        Dim shortcut As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\SepaService.lnk"
        ' A file at the "Sepa service" path makes creating the client folder beneath it fail.
        File.WriteAllText(installed, "")
        Try
            Dim messages As List(Of String) = RunProgram(Sub(form) form.bntOK.PerformClick())

            ' Assert.Single also requires that exactly one message box was shown.
            Assert.StartsWith("Kan niet installeren: map", Assert.Single(messages))
            Assert.False(File.Exists(shortcut))
        Finally
            File.Delete(installed)
            File.Delete(shortcut)
        End Try
    End Sub

End Class
