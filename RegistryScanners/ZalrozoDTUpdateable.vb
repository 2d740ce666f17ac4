''' <summary>
''' Assembly-level attribute, hidden from COM, that stores the ID, order number and enabled flag
''' given to its constructor and exposes them read-only, with Name returning the ID and Version
''' returning the order.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)> _
<System.Runtime.InteropServices.ComVisible(False)> _
Public NotInheritable Class ZalrozoDTUpdateable
    Inherits System.Attribute
    Private laID As String
    Private lbEnable As Boolean
    Private lnOrder As Integer

    Public Sub New(ByVal ID As String, ByVal order As Integer, ByVal Enable As Boolean)
        laID = ID
        lnOrder = order
        lbEnable = Enable
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return laID
        End Get
    End Property

    Public ReadOnly Property Enabled() As Boolean
        Get
            Return lbEnable
        End Get
    End Property

    Public ReadOnly Property Version() As Integer
        Get
            Return lnOrder
        End Get
    End Property

End Class
