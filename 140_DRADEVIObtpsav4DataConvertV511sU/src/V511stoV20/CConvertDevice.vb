' Converts device records from the V511s object model to the V2.0 model. DeviceToV20 copies the
' top-level identity fields itself. DataDataToV20 does not map fields; it chains existing
' converters through V30 and V23, so any change in those intermediate converters changes its
' output.
Imports v2OBJ = DRADEVIO.bt.psa.v2.DataObject
Imports v23OBJ = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v4OBJ = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports v23CNV = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports v30CNV = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity


Namespace V511stoV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As v4OBJ.CDevice) As v2OBJ.CDevice

            ' Only the six fields copied below are carried over; every other member of the new
            ' V2.0 device keeps whatever its constructor sets.
            Dim _retDev As New v2OBJ.CDevice()
            _retDev.FWVersion = _Device.FWVersion
            _retDev.HostAddress = _Device.HostAddress
            _retDev.MacAddress = _Device.MacAddress
            _retDev.ModelName = _Device.ModelName
            _retDev.SysName = _Device.SysName
            _retDev.SysObjectId = _Device.SysObjectId

            Return _retDev
        End Function

        Public Shared Function DataDataToV20(ByVal source As v4OBJ.Device.CDeviceData) As v2OBJ.Device.CDeviceData
            ' The inner call runs first and turns the V511s data into V30 data, which the V30toV23
            ' converter then turns into V23 data.
            Dim retV23 As v23OBJ.Device.CDeviceData = _
                v30CNV.V30toV23.CConvertDevice.DataDataToV23(V511stoV30.CConvertDevice.DataDataToV30(source))
            ' The V23-to-V20 step goes through a method named DataDataToV23, and its result is
            ' typed as the V2.0 device data.
            Dim retV20 As v2OBJ.Device.CDeviceData = _
                v23CNV.V23toV20.CConvertDevice.DataDataToV23(retV23)

            Return retV20
        End Function

    End Class
End Namespace
