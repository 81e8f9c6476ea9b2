' Converts V66 device records into V40 form. DeviceToV40 copies the device identity fields.
' DataDataToV40 rebuilds the address book and user-authentication data by delegating each part to
' the Address and UserAuth converter classes. It passes the application options through so the
' authentication conversion can decide how a user-selected tracking type is mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V66toV40
    ''' <summary>
    ''' Device情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Deviceに変換
        ''' </summary>
        ''' <param name="_Device">元オブジェクト</param>
        ''' <returns>先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV66.CDevice) As DataObjectV40.CDevice
            ' Only the six identity fields below are copied; every other property of the new V40
            ' device keeps the value its constructor gives it.
            Dim returnCls As New DataObjectV40.CDevice

            returnCls.FWVersion = _Device.FWVersion
            returnCls.HostAddress = _Device.HostAddress
            returnCls.MacAddress = _Device.MacAddress
            returnCls.ModelName = _Device.ModelName
            returnCls.SysName = _Device.SysName
            returnCls.SysObjectId = _Device.SysObjectId

            Return returnCls
        End Function

        ''' <summary>
        ''' DeviceDataをV40フォーマットに変換する。
        ''' </summary>
        ''' <param name="_DeviceData">変換元：最新フォーマット</param>
        ''' <param name="_AppOption">アプリケーション・オプション</param>
        ''' <returns>変換後：V40フォーマット</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV40.Device.CDeviceData
            Dim _ConvertCls As New DataObjectV40.Device.CDeviceData
            Dim isNeedTrack As Boolean

            '-----------------------
            '--- Addressの変換 ---
            '-----------------------
            _ConvertCls.Address = New DataObjectV40.Device.CAddress

            ' The V40 Address is created even when the source has none, so the result always
            ' carries an Address object; each collection is converted only when present in the
            ' source and otherwise keeps the new CAddress default.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _ConvertCls.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _ConvertCls.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _ConvertCls.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '-----------------------------
            '--- Authenticationの変換 ---
            '-----------------------------
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is assigned only inside this block, so it is left untouched when
                ' the source has no authentication data. Converter starts as Nothing, so
                ' CAuthSetting.ConvertItem allocates the V40 auth setting itself. The option flag
                ' decides whether a source TrackType of "UserSelect" becomes
                ' "OnWithUserAuthentication" (True) or "None" (False).
                Dim Converter As DataObjectV40.Device.UserAuth.CAuthSetting = Nothing
                _ConvertCls.Authentication = New DataObjectV40.Device.CAuthentication
                isNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                _ConvertCls.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Converter, isNeedTrack)

                ' The user and track collections are converted only when present in the source;
                ' the user conversion also receives the application options.
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    _ConvertCls.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _ConvertCls.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return _ConvertCls
        End Function

    End Class

End Namespace
