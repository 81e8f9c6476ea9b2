Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    ''' <summary>
    ''' Device Fax Counter Information
    ''' </summary>
    Public Class CDeviceFaxCounterInfo

        ''' <summary>
        ''' FAX Read Counter Info
        ''' </summary>
        <XmlElement(ElementName:="FaxReadCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FaxReadCounterInfo As CTotalLargeCounterInfo = New CTotalLargeCounterInfo

        ''' <summary>
        ''' FAX Print Counter Info
        ''' </summary>
        <XmlElement(ElementName:="FaxPrintCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FaxPrintCounterInfo As CTotalLargeCounterInfo = New CTotalLargeCounterInfo

        ''' <summary>
        ''' FAX sending counter
        ''' </summary>
        <XmlElement(ElementName:="SendCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SendCounter As Long

        ''' <summary>
        ''' FAX receiving counter
        ''' </summary>
        <XmlElement(ElementName:="ReceiveCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ReceiveCounter As Long

    End Class
End Namespace
