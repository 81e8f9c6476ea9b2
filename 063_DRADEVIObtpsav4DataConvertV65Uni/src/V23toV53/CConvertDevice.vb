' Converts a V23 device and its data to V53. The device is copied field by field with no
' intermediate form. The device data goes through the v3 namespace's V23 to V30 conversion and
' then the V30toV53 converter, which also receives the application options and the monochrome
' flag.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V23CDevice = DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
Imports V23CDeviceData = DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
Imports V30CDeviceData = DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
Imports V53CDeviceData = DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V23toV53
    Public Class CConvertDevice
        ''' <summary>
        ''' _Device must not be Nothing: its members are read without a check, so Nothing raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As V23CDevice) As V53Device
            Dim _NewDevice As New V53Device
            ' Only these six fields are carried over; any other member of the new V53 device keeps
            ' the value its constructor gives.
            _NewDevice.FWVersion = _Device.FWVersion
            _NewDevice.HostAddress = _Device.HostAddress
            _NewDevice.MacAddress = _Device.MacAddress
            _NewDevice.ModelName = _Device.ModelName
            _NewDevice.SysName = _Device.SysName
            _NewDevice.SysObjectId = _Device.SysObjectId
            Return _NewDevice
        End Function
        ''' <summary>
        ''' convert CDeviceData to V53
        ''' </summary>
        ''' <param name="source"> </param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As V23CDeviceData, ByVal oAppOption As CAppOption, _
                                             ByVal IsMonochrome As Boolean) As V53CDeviceData
            Dim _NewSourceData As New V30CDeviceData
            ' The V30 data returned by the v3 conversion becomes the input to the V53 step.
            _NewSourceData = V30.CConvertDevice.DataDataToV30(source)

            ' oAppOption and IsMonochrome are used only in the V30 to V53 step.
            Return V30toV53.CConvertDevice.DataDatatoV53(_NewSourceData, oAppOption, IsMonochrome)

        End Function

    End Class
End Namespace
