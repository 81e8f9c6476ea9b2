' Builds V53 device objects from V23 ones: DevicetoV53 copies identity fields straight into a new
' object, while DataDatatoV53 goes through an intermediate V30 device-data object.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V23toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six fields below are copied; every other V53 property keeps the value a newly
        ''' created object starts with.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice

            Dim Device53 As New v4.DataObjectV53.CDevice

            Device53.FWVersion = _Device.FWVersion
            Device53.HostAddress = _Device.HostAddress
            Device53.MacAddress = _Device.MacAddress
            Device53.ModelName = _Device.ModelName
            Device53.SysName = _Device.SysName
            Device53.SysObjectId = _Device.SysObjectId
            Return Device53
        End Function
        ''' <summary>
        ''' Convert CDevicData V23 to V53
        ''' </summary>
        ''' <param name="source">object data </param>
        ''' <returns>Converted result</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData

            Dim DataData30 As New v3.DataObjectV30.Device.CDeviceData

            DataData30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            ' The application options and the monochrome flag are used only by the V30-to-V53
            ' stage; the V23-to-V30 conversion above takes the source alone.
            Return v4.DataConvertV63.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(DataData30, oAppOption, IsMonochrome)

        End Function
    End Class

End Namespace
