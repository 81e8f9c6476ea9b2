' Exposes V2-to-V32 conversion of a device and of its device data by passing each call unchanged
' to the same-named CConvertDevice under V3.DataConvertV32.UnityToUnity.V20toV32 and returning
' that result.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Namespace V20toV32
    Public Class CConvertDevice

#Region "Public Functions"
        Public Shared Function DeviceToV32(ByVal _Device As V2.DataObject.CDevice) As v3.DataObjectV32.CDevice
            Dim deviceDestData As v3.DataObjectV32.CDevice

            ' The fully qualified name sends the call to the V3 library's converter rather than
            ' back to this method.
            deviceDestData = V3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DeviceToV32(_Device)
            'Return
            Return deviceDestData
        End Function


        Public Shared Function DataDataToV32(ByVal source As V2.DataObject.Device.CDeviceData) As v3.DataObjectV32.Device.CDeviceData
            Dim destData As v3.DataObjectV32.Device.CDeviceData

            destData = V3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DataDataToV32(source)
            'Return
            Return destData
        End Function
#End Region

    End Class
End Namespace
