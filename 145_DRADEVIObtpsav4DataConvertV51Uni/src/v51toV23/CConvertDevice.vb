' Converts device identity and device data from V51 to V23. Identity fields are copied directly,
' while device data passes through a V30 intermediate using the existing converters.
Imports Marvin = DRADEVIO.bt.psa
Imports v2V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v51toV23

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identity fields one-to-one into a new V23 device with no intermediate
        ''' version; a Nothing _Device raises a NullReferenceException on the first read.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV51.CDevice) As v2V23.CDevice
            Dim R As New v2V23.CDevice()
            R.FWVersion = _Device.FWVersion
            R.HostAddress = _Device.HostAddress
            R.MacAddress = _Device.MacAddress
            R.ModelName = _Device.ModelName
            R.SysName = _Device.SysName
            R.SysObjectId = _Device.SysObjectId
            Return R
        End Function

        Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV51.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2V23.Device.CDeviceData
            Dim dest0 As v3.DataObjectV30.Device.CDeviceData = Nothing

            ' oAppOption affects only the V51-to-V30 stage, because the V30-to-V23 call takes no
            ' options.
            dest0 = v4.DataConvertV51.UnityToUnity.v51toV30.CConvertDevice.DataDataToV30(source, oAppOption)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(dest0)


        End Function

    End Class

End Namespace
