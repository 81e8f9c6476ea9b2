' Converts device records from the V23 model to V67. DevicetoV67 copies six fields straight into a
' new V67 device, so a null _Device raises NullReferenceException and every other member keeps its
' constructor value. DataDatatoV67 converts device data through V30, passing oAppOption and
' IsMonochrome only to the V30toV67 stage.
Namespace V23toV67
    Public Class CConvertDevice

#Region "Basic"

        Public Shared Function DevicetoV67(ByVal _Device As bt.psa.v2.DataObjectV23.CDevice) As bt.psa.v4.DataObjectV67.CDevice
            Dim dest As New bt.psa.v4.DataObjectV67.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId
            Return dest
        End Function

#End Region

#Region "DeviceInfo"
        '---------------------------start---------------------------
        Public Shared Function DataDatatoV67(ByVal source As bt.psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV67.Device.CDeviceData
            Dim v30_DeviceInfo As New bt.psa.v3.DataObjectV30.Device.CDeviceData
            v30_DeviceInfo = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Dim dest = DataConvertV67.UnityToUnity.V30toV67.CConvertDevice.DataDatatoV67(v30_DeviceInfo, oAppOption, IsMonochrome)
            Return dest
        End Function
        '---------------------------end---------------------------
#End Region
        
    End Class
End Namespace
