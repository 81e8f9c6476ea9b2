Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    ''' <summary>
    ''' Device Notify Information
    ''' </summary>
    Public Class CDevRptNotifyDeviceStatusDetail

        ''' <summary>
        ''' AdfStatus
        ''' </summary>
        <XmlElement(ElementName:="AdfStatus", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public AdfStatus As CAdfStatus = New CAdfStatus

        ''' <summary>
        ''' Document Size Status
        ''' </summary>
        <XmlElement(ElementName:="DocumentSizeStatus", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public DocumentSizeStatus As CDocumentSizeStatus = New CDocumentSizeStatus

        ''' <summary>
        ''' DocumentCoverStatus
        ''' </summary>
        <XmlElement(ElementName:="DocumentCoverStatus", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public DocumentCoverStatus As CDocumentCoverStatus = New CDocumentCoverStatus

        ''' <summary>
        ''' SingleFeedStatus
        ''' </summary>
        <XmlElement(ElementName:="SingleFeedStatus", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SingleFeedStatus As CSingleFeedStatus = New CSingleFeedStatus

        ''' <summary>
        ''' ServiceModeStatus
        ''' </summary>
        <XmlElement(ElementName:="ServiceModeStatus", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServiceModeStatus As CServiceModeStatus = New CServiceModeStatus

        ''' <summary>
        ''' KeyCounterStatus
        ''' </summary>
        <XmlElement(ElementName:="KeyCounterStatus", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public KeyCounterStatus As CKeyCounterStatus = New CKeyCounterStatus

        ''' <summary>
        ''' FeedTrayStatus
        ''' </summary>
        <XmlElement(ElementName:="FeedTrayStatus", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FeedTrayStatus As CFeedTrayStatus = New CFeedTrayStatus

    End Class
End Namespace
