Namespace AddressbookAuthApp
    ''' <summary>
    ''' One reference licence group (number, name, possible level) in the form the plug-in hands
    ''' to the authentication application.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AddressbookAuthApp")> _
    Public Class CReferLicenceGroupAddressBookAuthApp
        Inherits AdminSetting.Permanent.Parameter.CReferLicenceGroup
    End Class
End Namespace
