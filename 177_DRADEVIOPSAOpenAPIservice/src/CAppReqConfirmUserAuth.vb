' Carries an authentication user type, a user name and a password. The SoapType namespace applies
' only to SOAP-encoded serialization; the literal element form comes from the XmlElement
' attributes.
Imports System.Xml.Serialization

<SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqConfirmUserAuth
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthUserType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public UserName As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Password As String

End Class
