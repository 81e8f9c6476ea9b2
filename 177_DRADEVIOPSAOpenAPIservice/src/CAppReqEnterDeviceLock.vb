' Carries a lock type, a panel message and a timeout. TimeOut is an Integer, so a request built
' without setting it sends 0 rather than omitting the element.
Imports System.Xml.Serialization

<SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqEnterDeviceLock
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public LockType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public PanelMessage As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TimeOut As Integer
End Class
