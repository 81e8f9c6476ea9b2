' Builds V515s device objects from V74 ones. DevicetoV515s copies six identity fields into a new
' device. DataDatatoV515s makes new device data and hands each non-Nothing address and
' authentication collection to its matching converter class. When a source collection is Nothing,
' the new object's collection is left untouched.
Namespace V74toV515s
Public Class CConvertDevice

    ''' <summary>
    ''' Only these six fields are carried over; every other member of the new device keeps the value
    ''' its constructor gives it.
    ''' </summary>
    Public Shared Function DevicetoV515s(ByVal _Device As DataObjectV74.CDevice) As DataObjectV515s.CDevice
        Dim _NewDevice As New DataObjectV515s.CDevice
        _NewDevice.FWVersion = _Device.FWVersion
        _NewDevice.HostAddress = _Device.HostAddress
        _NewDevice.MacAddress = _Device.MacAddress
        _NewDevice.ModelName = _Device.ModelName
        _NewDevice.SysName = _Device.SysName
        _NewDevice.SysObjectId = _Device.SysObjectId
        Return _NewDevice
    End Function

    Public Shared Function DataDatatoV515s(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
                                           ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV515s.Device.CDeviceData

        Dim _NewDeviceData As New DataObjectV515s.Device.CDeviceData


        '##################################################################################
        '# 個別アプリ管理情報設定  
        '##################################################################################
        _NewDeviceData.Address = New DataObjectV515s.Device.CAddress

        ' Address is created before this check, so the result always has an Address object even
        ' when the source has none.
        If (_DeviceData.Address IsNot Nothing) Then

            'Abbrコレクション
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                _NewDeviceData.Address.AbbrCollection = DataConvertV74.UnityToUnity.V74toV515s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'GroupAbbrコレクション
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                _NewDeviceData.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V74toV515s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'ProgramKeyコレクション
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                ' Each collection is converted independently, so a missing abbreviation or group
                ' list does not stop the program keys from being converted.
                _NewDeviceData.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V74toV515s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        '##################################################################################
        '# 個別アプリ認証設定  
        '##################################################################################
        If (_DeviceData.Authentication IsNot Nothing) Then
            ' Authentication is created only inside this branch, so it stays unset on the result
            ' when the source has none.
            _NewDeviceData.Authentication = New DataObjectV515s.Device.CAuthentication
            ' パラメータ.共通モード追加
            'Convert時に認証種別の変換を行う場合があるため、このタイミングでフラグを設定
            Dim NeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' AuthSetting is converted without a null check and with dest Nothing, so a new object
            ' is made and the source AuthSetting must exist. NeedTrack decides whether a
            ' "UserSelect" track type becomes "OnWithUserAuthentication" or "None".
            _NewDeviceData.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V74toV515s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, NeedTrack)

            'Userコレクション
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                ' App追加
                _NewDeviceData.Authentication.UserCollection = DataConvertV74.UnityToUnity.V74toV515s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'Trackコレクション
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                _NewDeviceData.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V74toV515s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return _NewDeviceData

    End Function

End Class
End Namespace
