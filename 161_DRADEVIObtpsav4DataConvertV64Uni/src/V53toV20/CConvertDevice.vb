' Converts device records from the V53 data model to the V2 model. Device identity fields are
' copied straight across, while device data is walked through V30 and V23 intermediates using the
' existing per-version converters, each stage's return value feeding the next.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin
Imports BaseConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V53toV20
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) As DataObjectV2.CDevice
            ' The result starts as a new V2 object, so any V2 field not assigned below keeps its
            ' default value, and a Nothing _Device fails at the first read.
            Dim tmp As New DataObjectV2.CDevice
            tmp.FWVersion = _Device.FWVersion
            tmp.HostAddress = _Device.HostAddress
            tmp.MacAddress = _Device.MacAddress
            tmp.ModelName = _Device.ModelName
            tmp.SysName = _Device.SysName
            tmp.SysObjectId = _Device.SysObjectId
            Return tmp
        End Function

        ''' <summary>
        ''' Convert DeviceData
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV53.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV2.Device.CDeviceData
            ' The application option is used only by the first stage (V53 to V30). The V30-to-V23
            ' stage and the final stage receive the data alone.
            Dim tmpV23 As DataObjectV23.Device.CDeviceData = UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            ' The V23 data is handed to the V23-to-V2 converter, and the object it returns is the
            ' result.
            Return BaseConvV23toV20.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(tmpV23)
        End Function
    End Class
End Namespace
