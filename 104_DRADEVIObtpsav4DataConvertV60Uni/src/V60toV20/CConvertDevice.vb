' Converts a managed device and its device data from V60 to V20. DeviceToV20 copies identity
' fields directly. DataDataToV20 chains the V60toV30, V30toV23 and V23toV20 device-data
' converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V60toV20
    Public Class CConvertDevice


        '******************************************
        '機能      : 管理対象デバイスの情報をV60→V20.0に変換する(CDevice)
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function DeviceToV20(ByVal _Device As bt.psa.v4.DataObjectV60.CDevice) As bt.psa.v2.DataObject.CDevice

            ' A new V20 device is always returned. _Device must not be Nothing, because its
            ' properties are read without a check.
            Dim retD20 As bt.psa.v2.DataObject.CDevice = New bt.psa.v2.DataObject.CDevice

            ' Only these six identity values are copied; any other V60 device property is not
            ' carried over.
            retD20.FWVersion = _Device.FWVersion
            retD20.HostAddress = _Device.HostAddress
            retD20.MacAddress = _Device.MacAddress
            retD20.ModelName = _Device.ModelName
            retD20.SysName = _Device.SysName
            retD20.SysObjectId = _Device.SysObjectId

            Return retD20

        End Function


        '******************************************
        '機能      : 管理対象デバイスの情報をV60→V20.0に変換する(Device.CDeviceData)
        '不変条件  : 
        '備考      : 
        '履歴      : 2008.11.10 ロック対象への属性の追加
        '******************************************
        Public Overloads Shared Function DataDataToV20(ByVal source As bt.psa.v4.DataObjectV60.Device.CDeviceData, _
                                                        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v2.DataObject.Device.CDeviceData


            ' oAppOption is used only by the first step, V60toV30. The two later steps take only
            ' the data produced by the step before them.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(V60toV30.CConvertDevice.DataDataToV30(source, oAppOption)))

        End Function

    End Class
End Namespace
