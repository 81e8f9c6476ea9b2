' Converts V32 device objects into the V422 model. DeviceToV422 copies a device's identity fields.
' DataDataToV422 builds the V422 device data by passing the address abbreviation collection and
' the authentication parts to the per-area converters in the Address and UserAuth namespaces. Both
' methods return new V422 objects and only read the source.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V32toV422.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device

Namespace V32toV422
Public Class CConvertDevice

    ''' <summary>
    ''' Copies the six identity fields one to one into a new object; the source must not be Nothing,
    ''' because every field is read from it.
    ''' </summary>
    Public Shared Function DeviceToV422(ByVal _Device As V3.DataObjectV32.CDevice) As V4.DataObjectV422.CDevice

        Dim objDevice As New V4.DataObjectV422.CDevice()

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice
    End Function

    Public Shared Function DataDataToV422(ByVal source As V3.DataObjectV32.Device.CDeviceData) As V4.DataObjectV422.Device.CDeviceData
        Dim dest As New V4.DataObjectV422.Device.CDeviceData

        ' The Address object is created even when the source has no address, so callers always get
        ' an Address, empty if need be. Authentication, by contrast, stays Nothing when the source
        ' has none.
        dest.Address = New V4.DataObjectV422.Device.CAddress
        If Not source.Address Is Nothing Then
            If Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = DataConvertV422.UnityToUnity.V32toV422.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        If Not source.Authentication Is Nothing Then
            dest.Authentication = New V4.DataObjectV422.Device.CAuthentication
            ' Passing Nothing as the ByRef target makes the converter create and return a fresh
            ' V422 AuthSetting.
            dest.Authentication.AuthSetting = DataConvertV422.UnityToUnity.V32toV422.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = DataConvertV422.UnityToUnity.V32toV422.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = DataConvertV422.UnityToUnity.V32toV422.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        '-- データを返す
        Return dest
    End Function

End Class
End Namespace
