' Converts a whole v2 device, or only its device data, into the V32 object model. The work is
' handed unchanged to the same-named methods of the V3.DataConvertV32 V20toV32 converter, so no
' staging happens here.
Imports D_Device = DRADEVIO.bt.psa.v3.DataObjectV32
Imports D_DeviceData = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports S_Device = DRADEVIO.bt.psa.v2.DataObject
Imports S_DeviceData = DRADEVIO.bt.psa.v2.DataObject.Device

'----2018/02/27----
Namespace V20toV32
    Public Class CConvertDevice
        ''' <summary>
        ''' Returns the V3.DataConvertV32 result as is.
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As S_Device.CDevice) As D_Device.CDevice
            '----2015/11/13----
            Return V3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DeviceToV32(_Device)
            '----2015/11/13----
        End Function

        ''' <summary>
        ''' Forwards only the device data part and returns the converted data unchanged.
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As S_DeviceData.CDeviceData) As D_DeviceData.CDeviceData
            '----2015/11/13----
            Return V3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DataDataToV32(source)
            '----2015/11/13----
        End Function
    End Class

End Namespace
'----2018/02/27----
