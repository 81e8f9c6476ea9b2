Namespace V20toV50
Public Class CConvertDevice

#Region "Conver to V50"

    ''' <summary>
    ''' Copies only these five fields, so every other member keeps the default of a new V50 CDevice.
    ''' A Nothing _Device throws a NullReferenceException.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV50.CDevice
        Dim ObjDevice As New v4.DataObjectV50.CDevice
        With ObjDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
        End With
        Return ObjDevice
    End Function

    '
    ' Function Name : DataDataToV50
    '
    ' Input : ByVal source As v2.DataObject.Device.CDeviceData
    ' Output:  v4.DataObjectV50.Device.CDeviceData
    ' Desctription : Convert V2 to V50
    '      If more than a version between, calling
    '      return A_To_C(B_To_C(V2_To_B(source)))
    '  where version A > version B > version C
    ' Modified Date: 2006/02/17
    '
    Public Shared Function DataDataToV50(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.CDeviceData
        'Local variable was not used then warning was appeared
        Dim dest As New v3.DataObjectV30.Device.CDeviceData
        ' Read innermost first: V20 to V23, then V30, then V50. Only the last step receives
        ' oAppOption.
        Return V30toV50.CConvertDevice.DataDataToV50(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption)

    End Function
#End Region

End Class
End Namespace
