''' <summary>
''' Helpers for an installer: making a folder, copying an embedded resource out to a file, showing
''' message boxes titled with the product name, and trimming paths. CheckFolder and UnpackResource
''' catch every exception and report failure as False instead of throwing.
''' </summary>
Module modFunctions

    Function CheckFolder(ByVal folder As String) As Boolean
        ' True when the folder is there afterwards, made here if needed.
        Try
            ' CreateDirectory also succeeds when the folder already exists and creates any missing
            ' parents, so only a real failure, such as a file standing at that path, gives False.
            Directory.CreateDirectory(folder)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Function UnpackResource(ByVal resourceName As String, ByVal folder As String, ByVal fileName As String, ByRef freshInstall As Boolean) As Boolean
        Dim filePath As String = folder & "\" & fileName
        ' Set before the copy is tried, so the caller learns whether the file existed beforehand
        ' even when the method then returns False.
        freshInstall = Not File.Exists(filePath)
        Try
            Using resource As Stream = GetType(modFunctions).Assembly.GetManifestResourceStream(resourceName)
                ' A missing resource returns before File.Create runs, so no empty file is left
                ' behind.
                If resource Is Nothing Then Return False
                Using target As FileStream = File.Create(filePath)
                    resource.CopyTo(target)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Sub InfoBox(ByVal text As String)
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Sub ErrorBox(ByVal text As String)
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Function GetFilePathFolder(ByVal path As String) As String
        ' The folder part of a Windows path, up to and with its last backslash.
        Return Strings.Left(path, InStrRev(path, "\"))
    End Function

    Sub Trunc(ByRef text As String, ByVal trailing As String)
        ' Removes one occurrence at most: "a\b\" with "\" becomes "a\b", and text not ending in
        ' trailing is left unchanged.
        If text.EndsWith(trailing) Then text = Strings.Left(text, text.Length - trailing.Length)
    End Sub

End Module
