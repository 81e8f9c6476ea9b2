' Holds a box name and its CBoxAttribute for XML serialization. Copy and Equals recurse into the
' attribute.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV55.Device.Box")> Public Class CCommonBoxInf
#Region "Field"
        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute
#End Region

#Region "Properties"
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal value As String)
                myBoxName = value
            End Set
        End Property
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal value As CBoxAttribute)
                myBoxAttribute = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' The attribute starts as a new CBoxAttribute with its own defaults, so Copy and Equals
        ''' can call into it.
        ''' </summary>
        Public Sub New()
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub

        Public Function Copy() As CCommonBoxInf
            Dim retObj As New CCommonBoxInf
            With retObj
                .BoxName = Me.BoxName
                ' The attribute is copied through CBoxAttribute.Copy, so the two objects never
                ' share an attribute.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            With objInfo
                ' The name is compared first, then the attribute. A Nothing objInfo or a Nothing
                ' member on this side raises NullReferenceException.
                If Not (Me.BoxName.Equals(.BoxName)) Then Return False
                If Not (Me.BoxAttribute.Equals(.BoxAttribute)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
