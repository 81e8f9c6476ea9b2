Namespace Address.Parameter

    ''' <summary>
    ''' E-mail of a destination's notification mode, as the converters see
    ''' CNotificationMode.EmailMode (a CEmailMode) and set its ToInfo.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV711.Device.Address.Parameter")> _
    Public MustInherit Class CNModeEmail
        Inherits CBaseEMail

    End Class
End Namespace
