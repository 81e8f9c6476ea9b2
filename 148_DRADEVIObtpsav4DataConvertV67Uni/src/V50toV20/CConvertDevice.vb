' Converts top-level V50 device objects to V20. DeviceToV20 copies identity fields directly, while
' DataDataToV20 runs the device data through the V50 to V30, V30 to V23 and V23 to V20 converters.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V50toV20
    Public Class CConvertDevice

        ''' <summary>単項目変換処理（Device直下の項目）</summary>
        ''' <param name="_device">変換元のオブジェクト（Version5.0）</param>
        ''' <returns>変換後のオブジェクト（Version2.0）</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' Only the firmware version, host address, MAC address, model name, system name and
            ' system object id are copied. Every other V20 field is left as a new CDevice has it.
            Dim retDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice


            With retDevice

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return retDevice
        End Function

        Public Shared Function DataDataToV20(source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' The application options reach only the first stage; the two later stages take just
            ' the previous stage's result.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DataConvertV67.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(
                        DataConvertV67.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))

        End Function
    End Class
End Namespace
