' Converts V34 device objects to V70. DevicetoV70 copies the device identity fields, and
' DataDatatoV70 converts only the address-book abbreviations and the authentication data, handing
' each part to its converter class.
Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V34toV70
Public Class CConvertDevice

    Public Shared Function DevicetoV70(ByVal _Device As DataObjectV34.CDevice) As DataObjectV70.CDevice
        Return New DataObjectV70.CDevice With { _
               .FWVersion = _Device.FWVersion, _
               .HostAddress = _Device.HostAddress, _
               .MacAddress = _Device.MacAddress, _
               .ModelName = _Device.ModelName, _
               .SysName = _Device.SysName, _
               .SysObjectId = _Device.SysObjectId _
               }
    End Function

    Public Shared Function DataDatatoV70(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV70.Device.CDeviceData
        Dim _Device As New DataObjectV70.Device.CDeviceData
        ' Address is always created, even when the source has none; its AbbrCollection is set only
        ' when the source provides one.
        _Device.Address = New DataObjectV70.Device.CAddress
        If Not source.Address Is Nothing Then
            If Not source.Address.AbbrCollection Is Nothing Then
                _Device.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If
        If Not source.Authentication Is Nothing Then
            ' Authentication is created only when the source has it. AuthSetting is converted into
            ' a new object because Nothing is passed. The user and track collections are converted
            ' only when present, with oAppOption passed to the user conversion.
            _Device.Authentication = New Device.CAuthentication
            _Device.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                _Device.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                _Device.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return _Device
    End Function

End Class

End Namespace
