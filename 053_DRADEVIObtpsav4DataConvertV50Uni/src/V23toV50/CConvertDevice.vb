' Builds V50 device objects from V23 ones. Device identity is copied field by field, while device
' data is routed through V30 using the v3 and v4 converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V23toV50
    Public Class CConvertDevice
        ''' <summary>
        ''' Always returns a new V50 CDevice. Only the six identity fields below are copied; every
        ''' other field keeps its default value.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV50.CDevice
            Dim oDevice As New v4.DataObjectV50.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice
        End Function

        ''' <summary>
        ''' Converts V23 device data to V30, then from V30 to V50. oAppOption is passed only to the
        ''' second step.
        ''' </summary>
        Public Shared Function DataDataToV50(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As CAppOption) As v4.DataObjectV50.Device.CDeviceData

            Dim dest As New v3.DataObjectV30.Device.CDeviceData()

            ' Whatever object the V30 converter returns replaces dest.
            dest = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            ' The V30 data becomes the source for the V50 conversion, which also applies the app
            ' options.
            Return v4.DataConvertV50.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(dest, oAppOption)

        End Function

    End Class
End Namespace
