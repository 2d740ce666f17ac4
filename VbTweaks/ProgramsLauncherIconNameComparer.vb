' Orders launcher icons by name, ignoring case and following the current culture's rules, so any
' IComparer-based sort can use it.
Imports Interfaces

Class ProgramsLauncherIconNameComparer
    Implements IComparer(Of IProgramsLauncherIcon)

    Public Function Compare(ByVal x As IProgramsLauncherIcon, ByVal y As IProgramsLauncherIcon) As Integer Implements IComparer(Of IProgramsLauncherIcon).Compare
        ' Each icon must also implement IProgramsLauncher to expose Name; otherwise DirectCast
        ' throws, and a Nothing icon fails on Name.
        Return StringComparer.Create(Globalization.CultureInfo.CurrentCulture, True).Compare(DirectCast(x, IProgramsLauncher).Name, DirectCast(y, IProgramsLauncher).Name)

    End Function
End Class
