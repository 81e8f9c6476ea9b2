Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
'''<summary>
'''정액기구가 있는 기기의 정액별 카운터 정보가 저장된다.
'''</summary>
Public Class CUserCounterInfo
    '''<summary>
    ''' User별 사용 List에 대한 Window Informatiom
    '''</summary>
    <XmlElement("GeneralCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public GeneralCounterInfo As CGeneralCounterInfo
    ''' <summary>
    '''User별 사용 List에 대한 Copy Information
    ''' </summary>
    <XmlElement("CopyCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public CopyCounterInfo As CCopyCounterInfo
    ''' <summary>
    '''User별 사용 List에 대한 Print Information
    ''' </summary>
    <XmlElement("PrintCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public PrintCounterInfo As CPrintCounterInfo
    ''' <summary>
    '''User별 사용 List에 대한 Scan Information
    ''' </summary>
    <XmlElement("ScanCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public ScanCounterInfo As CDeviceScanCounterInfo
    ''' <summary>
    '''User별 사용 List에 대한 Fax Information
    ''' </summary>
    <XmlElement("FaxCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public FaxCounterInfo As CDeviceFaxCounterInfo


    Public Sub New()
        GeneralCounterInfo = New CGeneralCounterInfo
        CopyCounterInfo = New CCopyCounterInfo
        PrintCounterInfo = New CPrintCounterInfo
        ScanCounterInfo = New CDeviceScanCounterInfo
        FaxCounterInfo = New CDeviceFaxCounterInfo
    End Sub
End Class
End Namespace
