' Maps V5.5 device objects down to V2.3. DeviceToV23 copies the identifying fields directly, while
' DataDataToV23 chains the V5.5-to-V3.0 converter with the V3.0-to-V2.3 converter.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV23

    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are copied into a new V2.3 device; no device data is
        ''' carried over.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Dim _DeviceV23 As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice()
            _DeviceV23.FWVersion = _Device.FWVersion
            _DeviceV23.HostAddress = _Device.HostAddress
            _DeviceV23.MacAddress = _Device.MacAddress
            _DeviceV23.ModelName = _Device.ModelName
            _DeviceV23.SysName = _Device.SysName
            _DeviceV23.SysObjectId = _Device.SysObjectId
            Return _DeviceV23
        End Function

        ''' <summary>
        ''' The application options are used only in the V3.0 step; the V3.0-to-V2.3 step receives
        ''' the device data alone.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData _
                                             , ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            'V5.5=>V3.0
            Dim v31DeviceData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData =
                           V55toV30.CConvertDevice.DataDataToV30(source, oAppOption)

            '=> v2.3
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v31DeviceData)
        End Function
    End Class
End Namespace
