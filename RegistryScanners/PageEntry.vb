' Holds one registry finding (source, target, category, caption, label and extra text) and
' presents it to list and toggle views through IListItem and IBooleanTweaker. Several interface
' members are routed onto the same backing fields. IsExpanded and the tweaker Value share the
' enabled flag, IsFocused and IsChecked share the visible flag, and ToolTip and Description share
' one summary. Exclude feeds source and target into the exclusion list that Enqueue consults, and
' the Go menu item opens the registry editor at that location.
Imports Interfaces

Public Class PageEntry
    Inherits EventArgs
    Implements IListItem, IBooleanTweaker

    Dim label As String

    Dim enabled As Boolean = True

    ''' <summary>
    ''' Set by Enqueue when the entry passes the exclusion check and is reported.
    ''' </summary>
    Friend Notified As Boolean

    Public Function GetLabel() As String
        Return label
    End Function

    Public Sub SetLabel(ByVal value As String)
        label = value
    End Sub

    Dim source As String

    Public Function GetSource() As String
        Return source
    End Function

    Public Sub SetSource(ByVal value As String)
        source = value
    End Sub


    Dim target As String

    Public Function GetTarget() As String
        Return target
    End Function

    Public Sub SetTarget(ByVal value As String)
        target = value
    End Sub


    Dim caption As String

    Public ReadOnly Property Name() As String Implements IListItem.Name
        Get
            Return caption
        End Get
    End Property

    Public Sub SetCaption(ByVal value As String)
        caption = value
    End Sub


    Dim category As String

    Public Function GetCategory() As String
        Return category
    End Function

    Public Sub SetCategory(ByVal value As String)
        category = value
    End Sub


    Dim extra As String

    Public Function GetExtra() As String
        Return extra
    End Function

    Public Sub SetExtra(ByVal value As String)
        extra = value
    End Sub

    ''' <summary>
    ''' The list's main text is the label followed by the target, as built by BuildKey.
    ''' </summary>
    Public ReadOnly Property FullKey As String Implements IListItem.Text
        Get
            Return BuildKey()
        End Get
    End Property

    ''' <summary>
    ''' The tweaker name is always blank; the tweaker view gets its text through Description
    ''' instead.
    ''' </summary>
    Private ReadOnly Property TweakerName As String Implements IBooleanTweaker.Name
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the same enabled flag as GetEnabled, so a toggle in either view shows in
    ''' the other.
    ''' </summary>
    Property Value As Boolean Implements IBooleanTweaker.Value
        Get
            Return GetEnabled
        End Get
        Set(ByVal newValue As Boolean)
            GetEnabled = newValue
        End Set
    End Property

    ''' <summary>
    ''' Adds the same source and target pair that Enqueue checks, then blocks the calling thread for
    ''' 50 ms.
    ''' </summary>
    Public Sub Exclude() Implements IListItem.Exclude
        ExclusionList.AddExclusion(source, target)

        Threading.Thread.Sleep(50)
    End Sub

    Public Property GetEnabled() As Boolean Implements IListItem.IsExpanded
        Get
            Return enabled
        End Get
        Set(ByVal value As Boolean)
            enabled = value
        End Set
    End Property


    Public Function BuildKey() As String
        Return label & "" & target
    End Function

    Public Function GetDescription() As String
        ' Joins source, target, category and caption in that order. The result feeds the tooltip,
        ' the tweaker description and the first column.
        Return source & "" & target & "" & category & "" & caption
    End Function

    Public ReadOnly Property Summarize() As String Implements IListItem.ToolTip, IBooleanTweaker.Description
        Get
            Return GetDescription()
        End Get
    End Property

    ''' <summary>
    ''' A new menu is built on each read, with a single Go item bound to OnGoClick.
    ''' </summary>
    Public ReadOnly Property GetMenu() As ContextMenu Implements IListItem.ContextMenu
        Get
            Dim goItem As New MenuItem(Localizator.SG.Tr("&Go", 1143), New EventHandler(AddressOf OnGoClick))
            Return New ContextMenu(New MenuItem() {goItem})
        End Get
    End Property

    Public Function GetSelectionText(ByVal items() As IListItem) As String Implements IListItem.GetSelectionText
        ' Formats the translated text with the number of selected items as argument 0.
        Return String.Format(Localizator.SG.Tr("Selected:", 1106) & "", items.Length)
    End Function

    Public ReadOnly Property IsLocked() As Boolean Implements IListItem.IsSelected
        Get
            ' Always False, so the list never sees this entry as selected.
            Return False
        End Get
    End Property

    Dim visible As Boolean = True

    Public ReadOnly Property GetVisible() As Boolean Implements IListItem.IsFocused
        Get
            Return visible
        End Get
    End Property

    ''' <summary>
    ''' Write side of the visible flag that GetVisible reads; the two halves sit on different
    ''' interface members.
    ''' </summary>
    Public WriteOnly Property SetVisible() As Boolean Implements IListItem.IsChecked
        Set(ByVal value As Boolean)
            visible = value
        End Set
    End Property

    Public Function ToArray() As String() Implements IListItem.GetSubItemTexts
        ' The order matches GetColumnHeaders: description under Value data, label under Value
        ' type, source under Key.
        Return New String() {GetDescription(), label, GetSource()}
    End Function

    Public Function GetColumnHeaders() As ColumnHeader() Implements IListItem.GetColumnHeaders
        Dim dataHeader As New ColumnHeader
        dataHeader.Text = Localizator.SG.Tr("Value data", 1118)
        dataHeader.Width = 370

        Dim typeHeader As New ColumnHeader
        typeHeader.Text = Localizator.SG.Tr("Value type", 1120)
        typeHeader.Width = 150
        typeHeader.TextAlign = HorizontalAlignment.Center

        Dim keyHeader As New ColumnHeader
        keyHeader.Text = Localizator.SG.Tr("Key", 1147)
        keyHeader.Width = 170

        Return New ColumnHeader() {dataHeader, typeHeader, keyHeader}
    End Function

    Private Sub OnGoClick(ByVal sender As Object, ByVal e As EventArgs)

        Try
            ' Opens the editor on source and target, with category as the second argument.
            ' Failures are logged rather than thrown, since this runs from a menu click.
            Shell2.OpenRegistryEditor(source & "" & target, category)
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    Public Sub New(ByVal sourceText As String, ByVal targetText As String, ByVal categoryText As String, ByVal captionText As String, ByVal labelText As String, ByVal extraText As String)
        source = sourceText
        target = targetText
        category = categoryText
        caption = captionText
        label = labelText
        extra = extraText
    End Sub

    ''' <summary>
    ''' Leaves extra as Nothing, matching the five-argument Enqueue.
    ''' </summary>
    Public Sub New(ByVal sourceText As String, ByVal targetText As String, ByVal categoryText As String, ByVal captionText As String, ByVal labelText As String)
        source = sourceText
        target = targetText
        category = categoryText
        caption = captionText
        label = labelText
    End Sub

End Class
