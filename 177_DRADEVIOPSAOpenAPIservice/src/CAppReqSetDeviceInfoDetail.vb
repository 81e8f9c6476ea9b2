' Sets detailed device information: a request item plus general, interface and system sections,
' each created at construction. The explicit ElementName values pin the XML names to the field
' names, so renaming a field leaves the wire format unchanged.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqSetDeviceInfoDetail
    <XmlElement(ElementName:="RequestItem", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    <XmlElement(ElementName:="General", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public General As New CGeneral

    ''' <summary>
    ''' The element is named InterfaceInformation, although the field's type is CInterface.
    ''' </summary>
    <XmlElement(ElementName:="InterfaceInformation", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public InterfaceInformation As New CInterface

    <XmlElement(ElementName:="SystemInfo", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public SystemInfo As New CSystem
End Class
