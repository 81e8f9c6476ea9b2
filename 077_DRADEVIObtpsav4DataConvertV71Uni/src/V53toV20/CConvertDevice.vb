' Converts V53 device records into the V2 object model. DeviceToV20 copies identifying fields
' directly. DataDataToV20 reaches V2 by chaining three stage converters: V53 to V30, V30 to V23,
' then V23 to V20. No field mapping of that conversion happens in this file.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV20
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies exactly six fields into a new V2 device: firmware version, host address, MAC
        ''' address, model name, system name and object id. Every other member keeps its default. A
        ''' Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            Return New DRADEVIO.bt.psa.v2.DataObject.CDevice With {.FWVersion = _Device.FWVersion, _
                .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, _
                .ModelName = _Device.ModelName, .SysName = _Device.SysName, _
                .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' 機器設定情報を変換する(V53⇒V2)
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <returns>変換後(V2)</returns>
        Shared Function DataDataToV20(ByVal source As DataObjectV53.Device.CDeviceData _
                                      , ByVal oAppOption As CAppOption) As v2.DataObject.Device.CDeviceData
            ' The innermost call runs first. oAppOption reaches only the V53-to-V30 stage, and
            ' each later stage consumes the previous stage's return value, so the order of the
            ' three calls is fixed.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DataConvertV71.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23 _
                                                                                     (DataConvertV71.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function

    End Class
End Namespace
