' Stand-in for the ShellShortcut class with which the setup makes its shortcuts. The original wraps
' the Windows shell's COM, which is not here; this one has only the members that CreateShortcut
' calls, and Save writes the shell link (.lnk) file itself, as the MS-SHLLINK format lays it out.
Imports System.Text

Namespace Global.MSjogren.Samples.ShellLink.VB

    Public Class ShellShortcut

        Private ReadOnly m_shortcutPath As String

        Public Property Path As String = ""
        Public Property WorkingDirectory As String = ""
        Public Property Description As String = ""

        Public Sub New(ByVal linkPath As String)
            m_shortcutPath = linkPath
        End Sub

        Public Sub Save()
            Const HasLinkInfo As Integer = &H2, HasName As Integer = &H4, HasWorkingDir As Integer = &H10, IsUnicode As Integer = &H80
            Dim link As New MemoryStream()
            Dim writer As New BinaryWriter(link)

            ' ShellLinkHeader: size, the shell link CLSID, flags, then attributes, times, size,
            ' icon index, show command (normal window), hot key and reserved fields.
            writer.Write(&H4C)
            writer.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray())
            writer.Write(HasLinkInfo Or HasName Or HasWorkingDir Or IsUnicode)
            writer.Write(New Byte(35) {})
            writer.Write(1)
            writer.Write(New Byte(11) {})

            ' LinkInfo with a VolumeID (fixed drive, no label) and the target as local base path.
            Dim basePath() As Byte = Encoding.Default.GetBytes(Path & vbNullChar)
            Const HeaderSize As Integer = &H1C, VolumeIDSize As Integer = &H11
            writer.Write(HeaderSize + VolumeIDSize + basePath.Length + 1)
            writer.Write(HeaderSize)
            writer.Write(1)
            writer.Write(HeaderSize)
            writer.Write(HeaderSize + VolumeIDSize)
            writer.Write(0)
            writer.Write(HeaderSize + VolumeIDSize + basePath.Length)
            writer.Write(VolumeIDSize)
            writer.Write(3)
            writer.Write(0)
            writer.Write(&H10)
            writer.Write(CByte(0))
            writer.Write(basePath)
            writer.Write(CByte(0))

            ' StringData in their fixed order, then the terminal block.
            For Each text As String In New String() {Description, WorkingDirectory}
                writer.Write(CShort(text.Length))
                writer.Write(Encoding.Unicode.GetBytes(text))
            Next
            writer.Write(0)

            File.WriteAllBytes(m_shortcutPath, link.ToArray())
        End Sub

    End Class

End Namespace
