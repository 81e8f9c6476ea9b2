'2010.07.21 for Ver4.0 start --- 
Public Class CAppResGetDeviceStatusDetail

    ''' <summary>
    ''' Like every section below, Result is created in advance, so a Result element is written even
    ''' if the handler fills nothing; unlike CAppResGetDeviceStatus, this class has no RequestItem
    ''' field.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="Result", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult

    ''' <summary>
    ''' Each status section below starts as a new empty object, so its element always appears in the
    ''' output; a handler that sets one to Nothing removes that element.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="AdfStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AdfStatus As parameter.CAdfStatus = New parameter.CAdfStatus

    <Xml.Serialization.XmlElement(ElementName:="DocumentSizeStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public DocumentSizeStatus As parameter.CDocumentSizeStatus = New parameter.CDocumentSizeStatus

    <Xml.Serialization.XmlElement(ElementName:="DocumentCoverStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public DocumentCoverStatus As parameter.CDocumentCoverStatus = New parameter.CDocumentCoverStatus

    <Xml.Serialization.XmlElement(ElementName:="SingleFeedStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public SingleFeedStatus As parameter.CSingleFeedStatus = New parameter.CSingleFeedStatus

    <Xml.Serialization.XmlElement(ElementName:="ServiceModeStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public ServiceModeStatus As parameter.CServiceModeStatus = New parameter.CServiceModeStatus

    <Xml.Serialization.XmlElement(ElementName:="KeyCounterStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public KeyCounterStatus As parameter.CKeyCounterStatus = New parameter.CKeyCounterStatus

    ''' <summary>
    ''' The element names here match the field names, so ElementName only keeps the element name
    ''' fixed if a field is ever renamed.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="FeedTrayStatus", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public FeedTrayStatus As parameter.CFeedTrayStatus = New parameter.CFeedTrayStatus

End Class
'2010.07.21 for Ver4.0 end ---
