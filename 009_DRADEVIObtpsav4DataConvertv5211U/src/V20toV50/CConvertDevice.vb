Namespace V20toV50
    ''' <summary>
    ''' Chứa nhưng phương thức chuyển đổi qua lại giữa các đối tượng đồng bậc và cách bậc
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''     [Creat]     26/08/2008  U2U Processing
    ''' </history>
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert thông tin thiết bị hiện tại sang phiên bản 5.0
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created        
        ''' </history>
        Public Shared Function DeviceToV50(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV50.CDevice
            ' Only the five fields below are copied from _Device, and every other member keeps the
            ' value the V50 constructor gives it. A Nothing _Device fails at the first read.
            Dim _Result As v4.DataObjectV50.CDevice = New v4.DataObjectV50.CDevice

            _Result.FWVersion = _Device.FWVersion
            _Result.HostAddress = _Device.HostAddress
            _Result.MacAddress = _Device.MacAddress
            _Result.ModelName = _Device.ModelName
            _Result.SysName = _Device.SysName

            Return _Result
        End Function
        ''' <summary>
        ''' Chuyển đổi đối tượng CDeviceData phiên bản 2.0 sang phiên bản 5.0
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created        
        ''' </history>
        Public Shared Function DataDataToV50(ByVal source As v2.DataObject.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.CDeviceData
            Dim _Result As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData

            ' Device data runs V20 to V23 to V30 through nested calls, the innermost first.
            _Result = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' The application options go only to the final step. The earlier steps take no
            ' options.
            Return v4.DataConvertv5211.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(_Result, oAppOption)
        End Function
    End Class
End Namespace
