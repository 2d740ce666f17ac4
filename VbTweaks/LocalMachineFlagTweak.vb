' Exposes an on/off setting stored as a flag named by a class identifier under the local machine's
' Shell Extensions\Blocked key. Both the Value getter and setter point RootKey at
' HKEY_LOCAL_MACHINE and then delegate to RegistryFlagHelper, while Name and Description return
' localized strings.
Imports Microsoft.Win32
Imports Utils
Public Class LocalMachineFlagTweak
    Inherits RegistryAccess
    Implements Interfaces.IBooleanTweaker

    Private ReadOnly Property Name As String Implements Interfaces.IBooleanTweaker.Name
        Get
            ' The localizer gets a text key, a numeric identifier and an empty argument array, so
            ' no formatting values are passed.
            Return Localizator.SG.Tr("ForceSystemWidgetsWindowsBelowEverything", 2412, New Object() {})
        End Get
    End Property

    Private ReadOnly Property Description As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("ForceWidgetsUnder", 2413, New Object() {})
        End Get
    End Property
    Private Property Value As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' RootKey is reassigned on every access, not once, so it holds HKEY_LOCAL_MACHINE
            ' whenever the helper call below runs.
            RootKey = Registry.LocalMachine
            Return RegistryFlagHelper.ReadFlag("Software\Microsoft\Windows\CurrentVersion\Shell Extensions\Blocked", "{AB5880D4-F68D-4fd4-A8AD-42EEE29E3283}")
        End Get
        Set(value As Boolean)
            RootKey = Registry.LocalMachine
            RegistryFlagHelper.WriteFlag("Software\Microsoft\Windows\CurrentVersion\Shell Extensions\Blocked", "{AB5880D4-F68D-4fd4-A8AD-42EEE29E3283}", value)
        End Set
    End Property
End Class
