' Opens a connection by sending application details and common parameters. Both nested objects are
' created with the request and serialized as unqualified elements.
Imports System.Xml.Serialization

<SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqInitConnect
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public ApplicationInfo As New parameter.CApplicationInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Common As New parameter.CCommon
End Class
