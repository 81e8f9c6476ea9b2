' Converts a device and its device data from the V422 object model to V53. DevicetoV53 copies six
' identification fields into a new V53 CDevice. DataDatatoV53 builds a new V53 CDeviceData and
' hands each part to a converter: address lists go to the Address classes, and the authentication
' setting, users and tracks go to the UserAuth classes. oAppOption is passed only to the user
' conversion and IsMonochrome only to the track conversion.
Namespace V422toV53
Public Class CConvertDevice

    ''' <summary>
    ''' IV422 から IV53 へ変換する
    ''' </summary>
    ''' <param name="_Device">IV422</param>
    ''' <returns>IV53</returns>
    Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
        Dim NewDevice As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
        NewDevice = New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice()
        ' Only these six members are copied; other V53 CDevice members keep their constructor
        ' values.
        With NewDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return NewDevice
    End Function

    ''' <summary>
    ''' IV422 から IV53 へ変換する
    ''' </summary>
    ''' <param name="_DeviceData">IV422</param>
    ''' <returns>IV53</returns>
    Public Shared Function DataDatatoV53(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

        Dim NewDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData()

        ' Address is created even when the source has none, so the result's Address is never
        ' Nothing; each of its three collections is replaced only when the matching source
        ' collection exists.
        NewDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress()
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                NewDeviceData.Address.AbbrCollection = _
                    DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                NewDeviceData.Address.GroupAbbrCollection = _
                    DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                NewDeviceData.Address.ProgramKeyCollection = _
                    DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Unlike Address, Authentication is created only when the source has one; otherwise it
        ' stays as the new CDeviceData left it.
        If Not _DeviceData.Authentication Is Nothing Then
            NewDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication()
            With NewDeviceData.Authentication
                .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .UserCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome reaches CTrack.ConvertTrackSetting, where it decides the V53
                    ' function-limit strings for each track.
                    .TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        Return NewDeviceData
    End Function


End Class
End Namespace
