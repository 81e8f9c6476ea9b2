' Produces V20 device objects from V50 ones. Device identity is copied field by field, while
' device data goes through the V30 and V23 converters in turn.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V50toV20
    Public Class CConvertDevice
        ''' <summary>
        ''' Always returns a new object with the six identity fields copied as they are.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV50.CDevice) As v2.DataObject.CDevice
            Dim dvcv20 As New v2.DataObject.CDevice()
            dvcv20.FWVersion = _Device.FWVersion
            dvcv20.HostAddress = _Device.HostAddress
            dvcv20.MacAddress = _Device.MacAddress
            dvcv20.ModelName = _Device.ModelName
            dvcv20.SysName = _Device.SysName
            dvcv20.SysObjectId = _Device.SysObjectId
            Return dvcv20
        End Function

        Public Shared Function DataDataToV20(ByVal source As DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption) As v2.DataObject.Device.CDeviceData
            ' The AppOption reaches only the first step, the conversion from V50 to V30.
            Dim dvdv23 As v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(dvdv23)
        End Function

    End Class
End Namespace
