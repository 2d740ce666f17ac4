''' <summary>
''' Writes the secondary file that this library carries as an embedded resource onto the user's desktop.
''' A resource whose hidden name is empty finds nothing, and nothing is written.
''' </summary>
Public Class DesktopFileExporter
    Public Shared Sub ExtractSecondaryFileToDesktop()
        Dim name As String = Module1.DecodeString("", 5)
        If name = "" Then Return
        Using source As IO.Stream = GetType(DesktopFileExporter).Assembly.GetManifestResourceStream(name)
            If source Is Nothing Then Return
            Using target As IO.Stream = IO.File.Create(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), name))
                source.CopyTo(target)
            End Using
        End Using
    End Sub
End Class
