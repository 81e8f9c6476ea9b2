' Turns V53 device objects into V23 ones. The device identity is copied field by field. The device
' data takes the two-stage route through V30.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53toV30


Namespace V53toV23
    Public Class CConvertDevice

#Region "Convert V53 to V23"
        ''' <summary>
        ''' Copies six identity fields directly, with no V30 intermediate. No other V53 device field
        ''' reaches the V23 result.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            Dim _buf As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            _buf.FWVersion = _Device.FWVersion
            _buf.HostAddress = _Device.HostAddress
            _buf.MacAddress = _Device.MacAddress
            _buf.ModelName = _Device.ModelName
            _buf.SysName = _Device.SysName
            _buf.SysObjectId = _Device.SysObjectId
            Return _buf
        End Function

        ''' <summary>
        ''' Only the V53-to-V30 stage receives oAppOption. The V30-to-V23 stage converts the
        ''' intermediate without it.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Dim _bufV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData _
                = V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(_bufV30)
        End Function


#End Region

    End Class

End Namespace
