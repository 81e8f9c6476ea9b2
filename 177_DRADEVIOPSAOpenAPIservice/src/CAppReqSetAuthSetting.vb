' Wraps one authentication setting object, created with the request; the SoapType namespace
' matters only under SOAP encoding.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

<SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqSetAuthSetting
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthSetting As New CAuthSetting
End Class
