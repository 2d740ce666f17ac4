Imports Microsoft.Win32

''' <summary>
''' The "Go" action: opens the registry editor at a key (the editor opens at the LastKey it saved).
''' </summary>
Public Module Shell2
    Public Sub OpenRegistryEditor(ByVal keyPath As String, ByVal valueName As String)
        Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Applets\Regedit", "LastKey", keyPath)
        Diagnostics.Process.Start("regedit.exe")
    End Sub
End Module
