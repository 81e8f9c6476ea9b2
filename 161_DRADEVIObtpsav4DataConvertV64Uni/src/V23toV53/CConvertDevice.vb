' Converts a V23 device backup to V53. Device identity fields are copied directly, while device
' data goes through the V30 converter and then the V53 converter.
Imports DRADEVIO.bt.psa
Namespace V23toV53
    ''' <summary>
    ''' Provide interface to convert Backup data between version 2.1 and version 5.3
    ''' </summary>  
    Public Class CConvertDevice

#Region "Convert Version from 2.1 to 5.3"

        ''' <summary>
        ''' Convert Backup data form version 2.1 to version 5.3
        ''' </summary>
        ''' <param name="_Device">Backup data with version 2.1</param>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DataObjectV53.CDevice
            ' Only these six identity fields are copied, with no V30 stage; a Nothing _Device
            ' throws NullReferenceException on the first read.
            Dim _OutputDevice As New DataObjectV53.CDevice
            _OutputDevice.FWVersion = _Device.FWVersion
            _OutputDevice.HostAddress = _Device.HostAddress
            _OutputDevice.MacAddress = _Device.MacAddress
            _OutputDevice.ModelName = _Device.ModelName
            _OutputDevice.SysName = _Device.SysName
            _OutputDevice.SysObjectId = _Device.SysObjectId
            Return _OutputDevice
        End Function
        Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim MidOutPutV30 As New v3.DataObjectV30.Device.CDeviceData
            ' The app option and the monochrome flag play no part in the V30 stage and go only to
            ' the V53 converter.
            MidOutPutV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return v4.DataConvertV64.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(MidOutPutV30, oAppOption, IsMonochrome)

        End Function
#End Region




    End Class

End Namespace
