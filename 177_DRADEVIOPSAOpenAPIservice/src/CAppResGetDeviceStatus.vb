''' <summary>
''' Response body for the device status request: Result, Printer, Scanner and System are built in
''' advance so they are always serialized, while RequestItem is written only when it is assigned.
''' </summary>
Public Class CAppResGetDeviceStatus

    <Xml.Serialization.XmlElement(ElementName:="Result", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult

    '2010.07.21 for Ver4.0 start --- 

    <Xml.Serialization.XmlElement(ElementName:="RequestItem", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String

    '2010.07.21 for Ver4.0 end ---


    <Xml.Serialization.XmlElement(ElementName:="Printer", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Printer As parameter.CPrinter = New parameter.CPrinter

    <Xml.Serialization.XmlElement(ElementName:="Scanner", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Scanner As parameter.CScanner = New parameter.CScanner

    ''' <summary>
    ''' Inside this class the name System refers to this field, so any reference here to the System
    ''' namespace has to be written as Global.System.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="System", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public System As parameter.CSystemStatus = New parameter.CSystemStatus

End Class
