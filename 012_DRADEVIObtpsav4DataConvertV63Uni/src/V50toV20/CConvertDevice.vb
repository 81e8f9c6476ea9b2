' Converts V50 device objects to V20. DeviceToV20 copies identifying fields into a new V20 device.
' DataDataToV20 passes the device data through the V50-to-V30, V30-to-V23 and V23-to-V20
' converters in turn.
Namespace V50toV20

    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV50.CDevice) As bt.psa.v2.DataObject.CDevice
            ' Only the six fields below are copied from the source; every other member keeps the
            ' new object's default.
            Dim oDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        ''' <summary>
        ''' Device以下の値を移行します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV50.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             ) As bt.psa.v2.DataObject.Device.CDeviceData
            ' Only the first, V50-to-V30 step receives oAppOption. The later steps take just the
            ' previous step's result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23( _
                    UnityToUnity.V30toV23.CConvertDevice.DataDataToV23( _
                    UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function

    End Class

End Namespace
