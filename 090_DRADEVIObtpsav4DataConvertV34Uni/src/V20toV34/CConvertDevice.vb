' Brings v2.0 device records up to v3.4. Device identity is copied field by field into a new
' object. Device data goes through the v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v3.4 stage
' converters in sequence.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV34
Public Class CConvertDevice
    ''' <summary>
    ''' Copies six identity fields one-to-one. Every other member of the new CDevice keeps whatever
    ''' its constructor gives it.
    ''' </summary>
    Public Shared Function DeviceToV34(ByVal _Device As DataObjectV20.CDevice) As DataObjectV34.CDevice

        Dim destDevice As New DataObjectV34.CDevice
        With destDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return destDevice
    End Function

#Region "CDevice"
    Public Shared Function DataDataToV34(ByVal source As DataObjectV20.Device.CDeviceData) As DataObjectV34.Device.CDeviceData

        Dim objDataTmp As New DataObjectV30.Device.CDeviceData

        ' The v2.3 result from the inner call is converted to v3.0 here; the final stage at the
        ' next line produces the returned v3.4 object.
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        Return DataConvertV34.UnityToUnity.V30toV34.CConvertDevice.DataDataToV34(objDataTmp)
    End Function
#End Region

End Class
End Namespace
