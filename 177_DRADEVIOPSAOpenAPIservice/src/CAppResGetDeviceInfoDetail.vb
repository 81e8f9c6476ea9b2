''' <summary>
''' Response body for the device detail information request, shaped entirely by XmlSerializer
''' attributes, with each field written as one unqualified child element. Every object field is
''' created up front, so those sections are always written even when the handler leaves them
''' unfilled. RequestItem has no initializer, so it is dropped from the output whenever it stays
''' Nothing.
''' </summary>
Public Class CAppResGetDeviceInfoDetail

    <Xml.Serialization.XmlElement(ElementName:="Result", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult

    '2010.07.21 for Ver4.0 start --- 
    <Xml.Serialization.XmlElement(ElementName:="RequestItem", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    '2010.07.21 for Ver4.0 end ---

    <Xml.Serialization.XmlElement(ElementName:="General", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public General As parameter.CDetailGeneral = New parameter.CDetailGeneral

    ''' <summary>
    ''' The field name differs from the element name: renaming InterfaceInformation still writes
    ''' Interface, but changing ElementName changes the XML that callers receive.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="Interface", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public InterfaceInformation As parameter.CInterface = New parameter.CInterface

    <Xml.Serialization.XmlElement(ElementName:="System", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public SystemInfo As parameter.CSystem = New parameter.CSystem


    ''' <summary>
    ''' No ElementName is given for the wrapper, so it takes the member name VersionList, and each
    ''' entry inside it is written as a Version element of type CVersion.
    ''' </summary>
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
     Xml.Serialization.XmlArrayItem(ElementName:="Version", Form:=Xml.Schema.XmlSchemaForm.Unqualified, Type:=GetType(parameter.CVersion))> _
    Public VersionList As parameter.CVersionCollection = New parameter.CVersionCollection


    <Xml.Serialization.XmlElement(ElementName:="Printer", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Printer As parameter.CPrinterDetail = New parameter.CPrinterDetail

    <Xml.Serialization.XmlElement(ElementName:="Scanner", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Scanner As parameter.CScannerDetail = New parameter.CScannerDetail

    <Xml.Serialization.XmlElement(ElementName:="Storage", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Storage As parameter.CStorage = New parameter.CStorage

    <Xml.Serialization.XmlElement(ElementName:="Service", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Service As parameter.CService = New parameter.CService


    <Xml.Serialization.XmlElement(ElementName:="Print", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Print As parameter.CPrint = New parameter.CPrint
End Class
