Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' Device Scan Counter Info
''' </summary>
Public Class CDeviceScanCounterInfo

    ''' <summary>
    ''' Scan Read Counter Info
    ''' </summary>
    <XmlElement(ElementName:="ScanReadCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ScanReadCounterInfo As CTotalLargeCounterInfo = New CTotalLargeCounterInfo

    ''' <summary>
    ''' Scan Print Counter Info
    ''' </summary>
    <XmlElement(ElementName:="ScanPrintCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ScanPrintCounterInfo As CTotalLargeCounterInfo = New CTotalLargeCounterInfo

End Class
End Namespace
