' Builds V53 device objects from V20 ones. Basic device identity is copied field by field, and the
' full device data is run through the V20→V23, V23→V30 and V30→V53 converters. The SV53 alias
' shortens the V53 type names.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV70
Imports SV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V20toV53
    Public Class CConvertDevice
        ''' <summary>
        ''' 抄いatoq CDeviceクラスを抄いV53 CDeviceクラスに変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As v4.DataObjectV53.CDevice
            ' Copies only these five identity fields into a new V53 device; _Device must not be
            ' Nothing.
            Dim ret As New SV53.CDevice() With {.FWVersion = _Device.FWVersion, _
                                                .HostAddress = _Device.HostAddress, _
                                                .MacAddress = _Device.MacAddress, _
                                                .ModelName = _Device.ModelName, _
                                                .SysName = _Device.SysName _
                                                }

            Return ret

        End Function

        Public Overloads Shared Function DataDatatoV53( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, _
                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                    ByVal IsMonochrome As Boolean _
                  ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            Dim temp As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()

            ' Device data is converted step by step to V23 and V30. The V30→V53 stage alone
            ' receives oAppOption and IsMonochrome.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), _
            oAppOption, _
            IsMonochrome)
        End Function

    End Class
End Namespace
