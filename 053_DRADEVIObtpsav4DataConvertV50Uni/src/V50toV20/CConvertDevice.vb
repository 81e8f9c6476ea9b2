' Maps V50 device records to the V20 model. DeviceToV20 copies six identity fields one by one,
' while DataDataToV20 sends device data through the V30 and V23 converters. Option Strict On means
' each direct assignment below compiles only where the types match without an implicit narrowing
' conversion.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V50toV20
    ''' <summary>
    ''' CConvertDeviceクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報をV2に変換
        ''' </summary>
        ''' <param name="_Device">変換対象 デバイス情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' Any V20 property that is not assigned below keeps whatever default the new object
            ' gives it.
            Dim Result As New DRADEVIO.bt.psa.v2.DataObject.CDevice()

            Result.FWVersion = _Device.FWVersion

            Result.HostAddress = _Device.HostAddress

            Result.MacAddress = _Device.MacAddress

            Result.ModelName = _Device.ModelName

            Result.SysName = _Device.SysName

            Result.SysObjectId = _Device.SysObjectId

            Return Result
        End Function

        Public Overloads Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' oAppOption reaches only the V50-to-V30 hop, and the later hops take the data alone.
            Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(resultV23)
        End Function

    End Class
End Namespace
