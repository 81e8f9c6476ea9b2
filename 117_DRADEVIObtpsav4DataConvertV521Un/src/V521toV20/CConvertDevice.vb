' Converts 5.2.1 device objects to their 2.0 form. DeviceToV20 copies six identity fields into a
' fresh 2.0 device. DataDataToV20 pushes the device data through the 5.2.1 to 3.0, 3.0 to 2.3 and
' 2.3 to 2.0 converters in that order.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V521toV20

    Public Class CConvertDevice

        ''' <summary>
        ''' v5.2.1 -> v2.0
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As bt.psa.v4.DataObjectV521.CDevice) As bt.psa.v2.DataObject.CDevice
            ' Only these six fields are copied. Every other member of the new 2.0 device keeps
            ' whatever its constructor gives it.
            Dim dev As bt.psa.v2.DataObject.CDevice = New bt.psa.v2.DataObject.CDevice()
            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId
            Return dev
        End Function

        ''' <summary>
        ''' The application options reach only the first stage. The later stages take just the
        ''' previous stage's data.
        ''' </summary>
        Public Shared Function DataDataToV20(ByVal source As bt.psa.v4.DataObjectV521.Device.CDeviceData, _
           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData

            '' 5.2.1 -> 3.0
            Dim ItemV30 As bt.psa.v3.DataObjectV30.Device.CDeviceData = v4.DataConvertV521.UnityToUnity.V521toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            '' 3.0 -> 2.3
            Dim ItemV23 As bt.psa.v2.DataObjectV23.Device.CDeviceData = v4.DataConvertV521.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(ItemV30)
            '' 2.3 -> 2.0 
            Dim ItemV20 As v2.DataObject.Device.CDeviceData = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(ItemV23)

            '' return converted obj.
            Return ItemV20
        End Function

    End Class
End Namespace
