' Converts V42 device objects into V63 ones. DevicetoV63 copies the six identity fields into a new
' V63 device. DataDatatoV63 builds new V63 device data by handing the address book and
' user-authentication sections to their own converters, checking each source section for Nothing
' first. The application option reaches only the user conversion, and the monochrome flag reaches
' only the track conversion.
Namespace V42toV63
Public Class CConvertDevice
    Public Shared Function DevicetoV63(ByVal _Device As DataObjectV42.CDevice) As DataObjectV63.CDevice
        Dim _DeviceV63 As New DataObjectV63.CDevice

        _DeviceV63.FWVersion = _Device.FWVersion
        _DeviceV63.HostAddress = _Device.HostAddress
        _DeviceV63.MacAddress = _Device.MacAddress
        _DeviceV63.ModelName = _Device.ModelName
        _DeviceV63.SysName = _Device.SysName
        _DeviceV63.SysObjectId = _Device.SysObjectId
        Return _DeviceV63

    End Function


    Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, _
                                         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean _
                                         ) As DataObjectV63.Device.CDeviceData

        Dim _DeviceDataV63 As New DataObjectV63.Device.CDeviceData

        '-------アドレス帳--------------
        _DeviceDataV63.Address = New DataObjectV63.Device.CAddress
        ' The address container is created even when the source has none, so the result's Address
        ' is never Nothing; a missing source collection leaves the matching V63 collection as
        ' CAddress constructs it.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _DeviceDataV63.Address.AbbrCollection = DataConvertV63.UnityToUnity.V42toV63.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _DeviceDataV63.Address.GroupAbbrCollection = DataConvertV63.UnityToUnity.V42toV63.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _DeviceDataV63.Address.ProgramKeyCollection = DataConvertV63.UnityToUnity.V42toV63.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '------------ユーザー認証------------------
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is created only when the source has one; otherwise the result keeps
            ' whatever CDeviceData holds by default.
            _DeviceDataV63.Authentication = New DataObjectV63.Device.CAuthentication
            With _DeviceDataV63.Authentication
                ' AuthSetting gets no null check and is passed Nothing as its destination, so the
                ' source setting must exist and a new V63 setting is built.
                .AuthSetting = DataConvertV63.UnityToUnity.V42toV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .UserCollection = DataConvertV63.UnityToUnity.V42toV63.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .TrackCollection = DataConvertV63.UnityToUnity.V42toV63.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        Return _DeviceDataV63
    End Function

End Class
End Namespace
