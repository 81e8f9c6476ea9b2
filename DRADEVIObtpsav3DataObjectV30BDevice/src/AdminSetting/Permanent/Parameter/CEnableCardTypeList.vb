Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' The card kinds a device with several card kinds enabled offers (bulk maintenance, 004, reads it).
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CEnableCardTypeList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CEnableCardType
            Get
                Return CType(List(index), CEnableCardType)
            End Get
            Set(ByVal value As CEnableCardType)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CEnableCardType) As Integer
            Return List.Add(value)
        End Function

    End Class

    ''' <summary>
    ''' One enabled card kind: its type name as the device gives it (e.g. Felica, ExtraCardType_120).
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CEnableCardType
        Public Property CardType() As String = ""
    End Class
End Namespace
