' Builds V63 device objects from V421 ones. DataDatatoV63 assembles the address book collections
' and the authentication data by handing each non-Nothing part to the matching converter.
' DevicetoV63 copies the device's identifying fields. Parts that are missing in the source are
' skipped, so their targets keep the defaults of the new V63 objects.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V421toV63.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V421toV63.Address


Namespace V421toV63
''' <summary>
''' DeviceDataクラス変換
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice
    ''' <summary>
    ''' DeviceData変換
    ''' </summary>
    ''' <param name="_DeviceData">変換元のデータ</param>
    ''' <returns>変換後のデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV63.Device.CDeviceData
        ' Address is always created, even when the source has none, so callers can read
        ' _Item.Address without a null check; its collections are set only for source collections
        ' that exist.
        Dim _Item As New DataObjectV63.Device.CDeviceData
        ''Addressデータ変換
        _Item.Address = New DataObjectV63.Device.CAddress
        If Not (_DeviceData.Address Is Nothing) Then
            If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                _Item.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                _Item.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                _Item.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ''Authenticationデータ変換
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is only created when the source has one; otherwise it keeps whatever
            ' the new CDeviceData holds by default.
            _Item.Authentication = New DataObjectV63.Device.CAuthentication
            With _Item.Authentication
                ' Passing Nothing makes ConvertItem create a new CAuthSetting. The source
                ' AuthSetting is dereferenced there, so it must be present whenever Authentication
                ' is.
                .AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The app option is used only by the user conversion and the monochrome flag
                    ' only by the track conversion.
                    .UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If
        Return _Item
    End Function

    ''' <summary>
    ''' Device変換
    ''' </summary>
    ''' <param name="_Device">変換元のデータ</param>
    ''' <returns>変換後のデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV63(ByVal _Device As DataObjectV421.CDevice) As v4.DataObjectV63.CDevice
        ' Only these six identity and network fields are carried over to the new device object.
        Dim _Item As New v4.DataObjectV63.CDevice
        _Item.FWVersion = _Device.FWVersion
        _Item.HostAddress = _Device.HostAddress
        _Item.MacAddress = _Device.MacAddress
        _Item.ModelName = _Device.ModelName
        _Item.SysName = _Device.SysName
        _Item.SysObjectId = _Device.SysObjectId
        Return _Item
    End Function

End Class

End Namespace
