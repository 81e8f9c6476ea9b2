' Converts V50 device data to V20. DeviceToV20 copies the device's identity fields directly, while
' DataDataToV20 routes the device data through the V30 and V23 converters before the final V20
' step.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports v2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports v2DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v3DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports v2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V50toV20

    Public Class CConvertDevice

        ''' <summary>
        ''' V50のデバイスのデータをV20のデータに変換します。
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As CDevice) As v2DataObject.CDevice

            ' Only firmware version, host and MAC address, model name, system name and system
            ' object ID are copied; every other field keeps the new object's default. _Device must
            ' not be Nothing.
            Dim dest As New v2DataObject.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId
            Return dest

        End Function

        ''' <summary>
        ''' V50のデータをV20のデータに変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">オプションの値</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption) As v2DataObject.Device.CDeviceData


            ' oAppOption is used only by the V50-to-V30 step; later steps get just the previous
            ' result.
            Dim value As v2DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(value)

        End Function

    End Class

End Namespace
