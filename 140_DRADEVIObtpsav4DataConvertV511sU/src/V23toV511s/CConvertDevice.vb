' Builds V511s device objects from V23 ones. The device header is copied field by field here,
' while device range data is chained through V30 by the KoConv30 and KoConv511s libraries.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoConv23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports KoObj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KoConv30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports KoObj511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports KoConv511s = DRADEVIO.bt.psa.v4.DataConvertV511s

Namespace V23toV511s
    ''' <summary>
    ''' 名称：デバイス情報変換クラス<br/>
    ''' 機能：デバイス情報に関する変換を行う<br/>
    ''' 備考：<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' 機能：デバイス情報項目DeviceV23->DeviceV511sへの変換
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換先（DeviceV511s）</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV511s(ByVal _Device As KoObj23.CDevice) As KoObj511s.CDevice

            ' Only the six properties set below are copied, and every other member of the new
            ' device keeps what its constructor sets. A Nothing _Device throws
            ' NullReferenceException at the first property read.
            Dim objWkDevice As New KoObj511s.CDevice
            'デバイス自体はそのまま
            objWkDevice.FWVersion = _Device.FWVersion
            objWkDevice.HostAddress = _Device.HostAddress
            objWkDevice.MacAddress = _Device.MacAddress
            objWkDevice.ModelName = _Device.ModelName
            objWkDevice.SysName = _Device.SysName
            objWkDevice.SysObjectId = _Device.SysObjectId

            ' The returned device is the newly built object, never the source passed in.
            Return objWkDevice
        End Function

        ''' <summary>
        ''' 機能：デバイス範囲情報項目DeviceV23->DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先（DeviceV511s）</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV511s(ByVal source As KoObj23.Device.CDeviceData) As KoObj511s.Device.CDeviceData

            'V23->V30への変換を行う
            Dim objWkDevice As New KoObj30.Device.CDeviceData
            ' The V511s converter below accepts only V30 data, so this V23-to-V30 step must run
            ' first.
            objWkDevice = KoConv30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            'V30->V511sへの変換を行う
            Dim dest As KoObj511s.Device.CDeviceData = KoConv511s.UnityToUnity.V30toV511s.CConvertDevice.DataDataToV511s(objWkDevice)

            Return dest
        End Function
    End Class
End Namespace
