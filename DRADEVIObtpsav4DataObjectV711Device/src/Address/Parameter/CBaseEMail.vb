Namespace Address.Parameter

    ''' <summary>
    ''' E-mail destination, as the converters see an address's EmailMode (CEmailMode) and set
    ''' its ToInfo.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV711.Device.Address.Parameter")> _
    Public MustInherit Class CBaseEMail

        ''' <summary>The destination address.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="To")> _
        Public MustOverride Property ToInfo() As String

    End Class
End Namespace
