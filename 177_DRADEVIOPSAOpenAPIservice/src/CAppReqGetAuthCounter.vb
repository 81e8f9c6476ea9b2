' Asks for authentication counters of one user type, behind an admin password and bounded by a
' Range that exists from construction. SoapType affects only SOAP-encoded serialization.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

<SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqGetAuthCounter
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AdminPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthUserType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Range As New CRangeParam
End Class
