' Converts V53 device records to the V23 model. DeviceToV23 copies identifying fields directly,
' while DataDataToV23 converts to V30 and then to V23.
Namespace V53toV23
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies exactly six fields into a new V23 device: firmware version, host address, MAC
        ''' address, model name, system name and object id. Other members keep their defaults, and a
        ''' Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV53.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Return New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice With {.FWVersion = _Device.FWVersion, _
                .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, _
                .ModelName = _Device.ModelName, .SysName = _Device.SysName, _
                .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' 機器設定情報を変換する(V53⇒V23)
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <returns>変換後(V23)</returns>
        Shared Function DataDataToV23(ByVal source As DataObjectV53.Device.CDeviceData _
                                      , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.CDeviceData
            ' oAppOption is used only by the V53-to-V30 step. Its result is the input of the
            ' V30-to-V23 step.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
        End Function

    End Class

End Namespace
