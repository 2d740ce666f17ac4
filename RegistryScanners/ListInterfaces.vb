' Defines the contracts for a startable, stoppable source that reports status and item batches
' through events, and for the items a list view shows with text, tooltip, menu, columns and
' selection state.
Imports System.Windows.Forms

''' <summary>
''' Carries one batch of items to ItemsChanged handlers; the caller's list is stored by reference,
''' not copied.
''' </summary>
Public Class ListEventArgs(Of T)
    Inherits System.EventArgs
    Public Items As List(Of T)

    Public Sub New(ByVal itemList As List(Of T))
        Items = itemList
    End Sub
End Class

Public Interface IEventSource(Of TEventArgs As EventArgs)
    ReadOnly Property Status() As String
    ReadOnly Property IsRunning() As Boolean
    ''' <summary>
    ''' Write-only setter paired with the read-only IsRunning getter.
    ''' </summary>
    WriteOnly Property Running() As Boolean
    Event StatusChanged As EventHandler
    Event ItemsChanged As EventHandler(Of TEventArgs)
    Event Closed As EventHandler
    Sub Start(ByVal runAsync As Boolean)
    Sub [Stop]()
End Interface

Public Interface IListItem
    Property IsExpanded() As Boolean
    ReadOnly Property Text() As String
    ReadOnly Property Name() As String
    ReadOnly Property ToolTip() As String
    ReadOnly Property ContextMenu() As ContextMenu
    Function GetSelectionText(ByVal items As IListItem()) As String
    ReadOnly Property IsSelected() As Boolean
    ReadOnly Property IsFocused() As Boolean
    WriteOnly Property IsChecked() As Boolean
    Sub Exclude()
    Function GetSubItemTexts() As String()
    Function GetColumnHeaders() As ColumnHeader()
End Interface
