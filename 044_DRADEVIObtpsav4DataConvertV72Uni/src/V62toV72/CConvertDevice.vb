' Builds V72 device objects. DevicetoV72 copies six identity properties of a device into a fresh
' CDevice. DataDatatoV72 rebuilds the address-book and authentication sections of V62 device data
' by calling a converter for each section. Each section is converted only when it is present,
' except that the Address container is always created.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Namespace V62toV72
Public Class CConvertDevice

    ''' <summary>
    ''' The argument is already a V72 device. Only the six listed properties are carried over, and
    ''' every other property keeps the default of a new CDevice.
    ''' </summary>
    Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice

        Dim _vDevice As New DataObjectV72.CDevice

        '新規追加のプロパティを以下で埋める
        _vDevice.FWVersion = _Device.FWVersion
        _vDevice.HostAddress = _Device.HostAddress
        _vDevice.MacAddress = _Device.MacAddress
        _vDevice.ModelName = _Device.ModelName
        _vDevice.SysName = _Device.SysName
        _vDevice.SysObjectId = _Device.SysObjectId

        Return _vDevice

    End Function

    ''' <summary>
    ''' プロパティの差し替えを行います。
    ''' </summary>
    Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV62.Device.CDeviceData, _
                                         ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) _
                                             As DataObjectV72.Device.CDeviceData

        Dim _vDeviceData As New Device.CDeviceData

        '旧プロパティから新プロパティへ入れ替えをする
        With _vDeviceData
            ' Address is always created, even when the source has none, so the result never has a
            ' Nothing Address. Each sub-collection is converted only when it is present; otherwise
            ' it keeps whatever the new CAddress holds.
            .Address = New Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = DataConvertV72.UnityToUnity.V62toV72.Address.CAbbr.CreateCollection( _
                                                  _DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V62toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V62toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is created only when the source has it; otherwise the property keeps
            ' the value a new CDeviceData gives it.
            If _DeviceData.Authentication IsNot Nothing Then
                .Authentication = New Device.CAuthentication
                ' AuthSetting is converted without a null check. BulkFunctionConvertUserSelect is
                ' passed as IsNeedTrack, which decides whether a "UserSelect" track type becomes
                ' "OnWithUserAuthentication" or "None". _AppOption must therefore be non-Nothing
                ' here.
                .Authentication.AuthSetting = DataConvertV72.UnityToUnity.V62toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, , _AppOption.BulkFunctionConvertUserSelect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    .Authentication.UserCollection = DataConvertV72.UnityToUnity.V62toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = DataConvertV72.UnityToUnity.V62toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

        End With

        Return _vDeviceData

    End Function

End Class
End Namespace
