' Produces V512s device objects from V53 ones. Devicetov512s copies the six fields that identify
' the device. DataDatatov512s sends the address-book collections to the Address converters and the
' authentication part to the UserAuth converters. It also forwards the application options that
' control how users and track types are converted.
Namespace V53tov512s
Public Class CConvertDevice

    Public Shared Function Devicetov512s(_Device As DataObjectV53.CDevice) As DataObjectV512s.CDevice

        '------------------------------------------*
        'CDevice
        '------------------------------------------*
        Dim _DestDevice As New DataObjectV512s.CDevice
        _DestDevice.FWVersion = _Device.FWVersion          'FWVersion
        _DestDevice.HostAddress = _Device.HostAddress       'HostName
        _DestDevice.MacAddress = _Device.MacAddress        'MacAddress
        _DestDevice.ModelName = _Device.ModelName         '機種名
        _DestDevice.SysName = _Device.SysName           'SysName
        _DestDevice.SysObjectId = _Device.SysObjectId       'オブジェクトID
        Return _DestDevice

    End Function

    Public Shared Function DataDatatov512s(_DeviceData As DataObjectV53.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV512s.Device.CDeviceData
        Dim _DestData As New DataObjectV512s.Device.CDeviceData

        'Addressが存在する時変換を行う
        _DestData.Address = New DataObjectV512s.Device.CAddress
        ' Address is created on the result even when the source lacks one. A sub-collection is
        ' converted only when the source has it; otherwise it keeps the value the new CAddress
        ' gives it.
        If (_DeviceData.Address IsNot Nothing) Then

            '個人宛先
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DestData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'グループ宛先
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DestData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'プログラム
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DestData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        'Authenticationが存在する時変換を行う
        If (_DeviceData.Authentication IsNot Nothing) Then

            ' Authentication, unlike Address, is created only when the source has one.
            _DestData.Authentication = New DataObjectV512s.Device.CAuthentication
            ' This option decides how a "UserSelect" track type is mapped in
            ' CAuthSetting.ConvertItem. Passing Nothing as dest makes that method create the
            ' result itself.
            Dim bExistTrackdata As Boolean = _AppOption.BulkFunctionConvertUserSelect

            _DestData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bExistTrackdata)


            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _DestData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DestData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return _DestData

    End Function

End Class
End Namespace
