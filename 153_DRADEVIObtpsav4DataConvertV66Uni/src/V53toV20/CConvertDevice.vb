' Converts V53 device objects to V20 form. DeviceToV20 copies six identification fields straight
' into a new V20 device. DataDataToV20 maps no fields itself: it chains existing converters from
' V53 to V30, then V30 to V23, then V23 to V20.
Imports KMFrontV20 = DRADEVIO.bt.psa.v2.DataObject
Imports KMFrontV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KMFrontV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports kmAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CnvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V53toV20
    ''' <summary>
    ''' デバイス情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        ''' <param name="_Device">変換元のデバイス情報 </param>
        ''' <returns>変換先のデバイス情報 </returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As KMFrontV53.CDevice) As KMFrontV20.CDevice

            ' A new V20 object is built on every call, and the source is only read from.
            Dim _DeviceV20 As New KMFrontV20.CDevice

            _DeviceV20.FWVersion = _Device.FWVersion
            _DeviceV20.HostAddress = _Device.HostAddress
            _DeviceV20.MacAddress = _Device.MacAddress
            _DeviceV20.ModelName = _Device.ModelName
            _DeviceV20.SysName = _Device.SysName
            _DeviceV20.SysObjectId = _Device.SysObjectId

            Return _DeviceV20

        End Function
        Public Shared Function DataDataToV20(ByVal source As KMFrontV53.Device.CDeviceData, ByVal oAppOption As kmAppOption.CAppOption) As KMFrontV20.Device.CDeviceData
            ' oAppOption is used only by the inner V53-to-V30 stage; the V30-to-V23 stage works on
            ' that stage's result alone.
            Dim objV23 As KMFrontV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            ' The V23 intermediate goes to the V23-to-V20 converter, and that converter's result
            ' is returned as the V20 device data.
            Return CnvV23toV20.CConvertDevice.DataDataToV23(objV23)
        End Function
    End Class
End Namespace
