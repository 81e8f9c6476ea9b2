''' <summary>
''' Response body for reading the device's permanent settings, serialized by XmlSerializer with each
''' field as an unqualified element. The General, Print, Copy, Scan and Network sections start as
''' empty objects, so they are always written, while RequestItem appears only when it is set.
''' </summary>
Public Class CAppResGetDevicePermanentSetting

    <Xml.Serialization.XmlElement(ElementName:="Result", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult

    '2010.07.21 for Ver4.0 start --- 
    <Xml.Serialization.XmlElement(ElementName:="RequestItem", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    '2010.07.21 for Ver4.0 end ---


    <Xml.Serialization.XmlElement(ElementName:="General", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public General As parameter.CPermanentGeneral = New parameter.CPermanentGeneral

    ''' <summary>
    ''' This uses the same element name, Print, as the device detail response but a different type,
    ''' CPermanentPrint, so the two Print elements need not have the same content.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="Print", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Print As parameter.CPermanentPrint = New parameter.CPermanentPrint


    <Xml.Serialization.XmlElement(ElementName:="Copy", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Copy As parameter.CCopy = New parameter.CCopy


    <Xml.Serialization.XmlElement(ElementName:="Scan", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Scan As parameter.CScan = New parameter.CScan

    <Xml.Serialization.XmlElement(ElementName:="Network", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Network As parameter.CNetwork = New parameter.CNetwork
End Class
