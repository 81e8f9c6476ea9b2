' Asks for user authentication settings of one user type, behind an admin password and within a
' Range built at construction. The SoapType namespace applies only to SOAP-encoded serialization,
' not to the literal XML shape.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

<SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqGetUserAuthSetting

    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AdminPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthUserType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Range As New CRangeParam
    
End Class
