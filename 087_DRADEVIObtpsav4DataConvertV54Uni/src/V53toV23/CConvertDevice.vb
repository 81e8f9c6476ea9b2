' Converts V53 device identity and device data objects to their V23 form. DeviceToV23 copies six
' identity fields directly into a new V23 device. DataDataToV23 chains the V53toV30 and V30toV23
' data converters and passes the application options only to the first stage.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V53toV23
    'VersionUp copy+paste
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six fields listed below are copied. Any other V23 property keeps the value set
        ''' by its constructor.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Dim _Device2 As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

            _Device2.FWVersion = _Device.FWVersion
            _Device2.HostAddress = _Device.HostAddress
            _Device2.MacAddress = _Device.MacAddress
            _Device2.ModelName = _Device.ModelName
            _Device2.SysName = _Device.SysName
            _Device2.SysObjectId = _Device.SysObjectId

            Return _Device2
        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData _
                                             , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData


            ' The inner call runs first, so source and oAppOption are used in the V30 conversion
            ' before the V30 result is converted down to V23.
            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function

    End Class
End Namespace
