Imports Utils

Public Class ProgramLauncher
    Implements Interfaces.IProgramsLauncher

#Region "Интерфейсные функции"

    Private ReadOnly Property Name() As String Implements Interfaces.IProgramsLauncher.Name
        Get
            ' Name and Description both pass a Module1.DecodeString result through the localizer,
            ' with indices 1589 and 2253.
            Return Localizator.SG.Tr(Module1.DecodeString("", 17), 1589) 'Программы установщушки
        End Get
    End Property

    ''' <summary>
    ''' Launch does no work of its own and hands straight over to
    ''' DesktopFileExporter.ExtractSecondaryFileToDesktop.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        DesktopFileExporter.ExtractSecondaryFileToDesktop()
    End Sub

    Private ReadOnly Property Description() As String Implements Interfaces.IProgramsLauncher.Description
        Get
            Return Localizator.SG.Tr(Module1.DecodeString("", 8), 2253)
        End Get
    End Property

#End Region

End Class
