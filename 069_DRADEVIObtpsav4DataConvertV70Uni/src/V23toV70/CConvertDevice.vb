' Turns a V23 device description and its device data into their V70 forms. DevicetoV70 copies six
' identifying properties straight across without an intermediate model, while DataDatatoV70 goes
' through V30.
Imports DRADEVIO.bt.psa
Imports DataObjectV23_Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DataObjectV70_Device = DRADEVIO.bt.psa.v4.DataObjectV70.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V23toV70
    Public Class CConvertDevice

#Region "Convert Device"
        ''' <summary>
        ''' A Nothing _Device raises a NullReferenceException at the first property read.
        ''' </summary>
        Public Shared Function DevicetoV70(
                ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV70.CDevice

            Return New v4.DataObjectV70.CDevice With {
                    .FWVersion = _Device.FWVersion,
                    .HostAddress = _Device.HostAddress,
                    .MacAddress = _Device.MacAddress,
                    .ModelName = _Device.ModelName,
                    .SysName = _Device.SysName,
                    .SysObjectId = _Device.SysObjectId}
        End Function
#End Region
#Region "Convert CDeviceData"

        ''' <summary>
        ''' The application options and the monochrome flag reach only the V30toV70 step; the
        ''' V23toV30 step receives only the source data.
        ''' </summary>
        Public Shared Function DataDatatoV70(ByVal source As DataObjectV23_Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV70_Device.CDeviceData
            Dim result As New v3.DataObjectV30.Device.CDeviceData
            Return DataConvertV70.UnityToUnity.V30toV70.CConvertDevice.DataDatatoV70(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome)
        End Function

#End Region

    End Class
End Namespace
