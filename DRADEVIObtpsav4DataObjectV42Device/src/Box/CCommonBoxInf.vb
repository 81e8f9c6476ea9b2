' Holds a box name and a CBoxAttribute, both non-Nothing from construction as an empty name and a
' new attribute. Copy copies the name and takes the attribute's Copy. Equals needs a non-Nothing
' argument and checks the name with ordinal String.Equals before delegating to the attribute's
' Equals.
Namespace Box
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
Public Class CCommonBoxInf
    Private myBoxName As String = ""
    ''' <summary>
    ''' BoxName
    ''' </summary>
    Public Property BoxName() As String
        Get
            Return myBoxName
        End Get
        Set(ByVal Value As String)
            myBoxName = Value
        End Set
    End Property

    Private myBoxAttribute As New CBoxAttribute
    ''' <summary>
    ''' BoxAttribute
    ''' </summary>
    Public Property BoxAttribute() As CBoxAttribute
        Get
            Return myBoxAttribute
        End Get
        Set(ByVal Value As CBoxAttribute)
            myBoxAttribute = Value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Function Copy() As CCommonBoxInf
        Dim obj As New CCommonBoxInf
        With obj
            .BoxName = Me.BoxName
            ' The copy gets whatever the attribute's Copy returns, not the attribute reference
            ' held here.
            .BoxAttribute = Me.BoxAttribute.Copy
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean

        With objInfo
            If Not Me.BoxName.Equals(.BoxName) Then Return False
            If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
        End With

        Return True
    End Function
End Class
End Namespace
