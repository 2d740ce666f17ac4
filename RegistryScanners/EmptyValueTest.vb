Imports System.IO

''' <summary>
''' IsMissingPath(text) is True when the text names a file-system path (quoted or not, environment variables expanded)
''' at which neither a file nor a folder exists.
''' </summary>
Public Module EmptyValueTest
    Public Function IsMissingPath(ByVal text As String) As Boolean
        Dim p As String = Environment.ExpandEnvironmentVariables(text.Trim())
        If p.StartsWith("""") Then p = p.Substring(1).Split(""""c)(0)
        If Not Path.IsPathRooted(p) Then Return False
        Return Not File.Exists(p) AndAlso Not Directory.Exists(p)
    End Function
End Module
