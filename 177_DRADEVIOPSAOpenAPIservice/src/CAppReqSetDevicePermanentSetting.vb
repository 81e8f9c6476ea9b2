' Sets permanent device settings: a request item with general and scan sections, both built at
' construction.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqSetDevicePermanentSetting
    ''' <summary>
    ''' Starting from an empty string rather than Nothing makes the serializer write an empty
    ''' RequestItem element instead of omitting it.
    ''' </summary>
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String = ""
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public General As New CGeneral
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Scan As New CScan

End Class
