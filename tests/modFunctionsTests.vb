Imports SepaServiceSetup.modFunctions

Public Class modFunctionsTests

    <Fact>
    Public Sub UnpackResourceTellsFreshInstallFromOverwrite()
        ' A fresh random folder, so the first unpack is known to create the file.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Try
            Dim freshInstall As Boolean
            Assert.True(UnpackResource("SepaService.exe", folder, "SepaService.exe", freshInstall))
            Assert.True(freshInstall)
            Assert.True(File.ReadAllBytes(Path.Combine(folder, "SepaService.exe")).Length > 0)

            ' The file now exists, so the same call overwrites it and reports freshInstall as
            ' False.
            Assert.True(UnpackResource("SepaService.exe", folder, "SepaService.exe", freshInstall))
            Assert.False(freshInstall)

            ' An unknown resource name returns False and leaves no file.
            Assert.False(UnpackResource("Missing.exe", folder, "Missing.exe", freshInstall))
            Assert.False(File.Exists(Path.Combine(folder, "Missing.exe")))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub WorkingDirectoryIsExeFolderWithoutTrailingBackslash()
        Dim workingDirectory As String = GetFilePathFolder("C:\Program Files\Sepa service\Sepa service Client\SepaService.exe")
        ' GetFilePathFolder keeps the last backslash ("...Client\"), and Trunc then strips it to
        ' give the expected working directory.
        Trunc(workingDirectory, "\")
        Assert.Equal("C:\Program Files\Sepa service\Sepa service Client", workingDirectory)
    End Sub

End Class
