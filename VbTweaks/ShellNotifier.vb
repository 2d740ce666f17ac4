Imports System.Runtime.InteropServices

''' <summary>
''' Wraps the shell's SHChangeNotify so the program can tell Explorer that something it shows has
''' changed.
''' </summary>
Public Class ShellNotifier
    Public Enum ShellChangeEvent As UInteger
        ''' <summary>
        ''' AllEvents sets every bit except Interrupt's &amp;H80000000. DiskEvents and GlobalEvents
        ''' are unions of the single-event bits below.
        ''' </summary>
        AllEvents = &H7FFFFFFF
        AssociationChanged = &H8000000
        AttributesChanged = &H800
        ItemCreated = &H2
        ItemDeleted = &H4
        DiskEvents = &H2381F
        DriveAdded = &H100
        DriveAddedGui = &H10000
        DriveRemoved = &H80
        ExtendedEvent = &H4000000
        FreeSpace = &H40000
        GlobalEvents = &HC0581E0
        Interrupt = &H80000000UI
        MediaInserted = &H20
        MediaRemoved = &H40
        DirectoryMade = &H8
        NetShare = &H200
        NetUnshare = &H400
        FolderRenamed = &H20000
        ItemRenamed = &H1
        DirectoryRemoved = &H10
        ServerDisconnected = &H4000
        DirectoryUpdated = &H1000
        ImageUpdated = &H8000
        ItemUpdated = &H2000
    End Enum

    Public Enum ShellNotifyFlags As UInteger
        DwordFlag = &H3
        FlushAll = &H1000
        FlushNoWait = &H2000
        IdListFlag = &H0
        PathAFlag = &H1
        DwordPathAFlag = &H5
        PrinterAFlag = &H2
        DwordPrinterAFlag = &H6
        ''' <summary>
        ''' TypeMask covers the low byte, which says how item1 and item2 are read. FlushAll and
        ''' FlushNoWait lie above it and are combined with Or.
        ''' </summary>
        TypeMask = &HFF
    End Enum

    <DllImport("shell32.dll", EntryPoint:="SHChangeNotify", CharSet:=CharSet.Auto)> _
    Public Shared Sub SHChangeNotify(ByVal eventId As UInteger, ByVal flags As UInteger, ByVal item1 As IntPtr, ByVal item2 As IntPtr)

    End Sub
    Public Shared Sub NotifyAssociationChanged()
        ' An association change names no item, so both pointers are zero and the type is
        ' IdListFlag (0). The enum values widen to the UInteger parameters.
        SHChangeNotify(ShellChangeEvent.AssociationChanged, ShellNotifyFlags.IdListFlag, IntPtr.Zero, IntPtr.Zero)
    End Sub

End Class
