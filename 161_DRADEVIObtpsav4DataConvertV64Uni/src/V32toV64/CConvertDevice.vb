' Builds V64 device objects from their V32 counterparts. DevicetoV64 copies the device identity
' fields into a new object. DataDatatoV64 assembles the device data tree: each populated V32
' branch goes to the matching V32toV64 converter (address abbreviations, user-auth setting, users,
' tracks), and the result is attached to a new V64 CDeviceData. Source branches that are Nothing
' are skipped rather than created empty, except the address container, which is always created.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter

Namespace V32toV64
    Public Class CConvertDevice
        ''' <summary>
        ''' ﾃﾞﾊﾞｲｽ変換処理
        ''' </summary>
        ''' <param name="_Device">変換対象ﾃﾞｰﾀ</param>
        ''' <returns>変換後ﾃﾞｰﾀ</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV64(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV64.CDevice
            'インスタンスの作成
            Dim _retDevice As New DRADEVIO.bt.psa.v4.DataObjectV64.CDevice

            ' Six identity fields are copied one to one with no conversion; nothing else on the
            ' V64 device is set here.
            _retDevice.FWVersion = _Device.FWVersion
            _retDevice.HostAddress = _Device.HostAddress
            _retDevice.MacAddress = _Device.MacAddress
            _retDevice.ModelName = _Device.ModelName
            _retDevice.SysName = _Device.SysName
            _retDevice.SysObjectId = _Device.SysObjectId

            Return _retDevice
        End Function

        ''' <summary>
        ''' DeviceData変換処理
        ''' </summary>
        ''' <param name="source">変換対象ﾃﾞｰﾀ</param>
        ''' <returns>変換後ﾃﾞｰﾀ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV64(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As  _
                                             DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData
            'インスタンスの作成
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData

            'アドレス帳
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.CAddress
            ' The address container is always created, but its abbreviation collection is filled
            ' only when both the V32 address book and its collection exist; otherwise it keeps
            ' whatever a new CAddress holds.
            If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
                'アドレス帳-短縮　変換
                dest.Address.AbbrCollection = UnityToUnity.V32toV64.Address.CAbbr.CreateCollection( _
                source.Address.AbbrCollection)
            End If

            ' Authentication on the result is created only when the source has it. AuthSetting
            ' below is passed with no null check, and ConvertItem reads its fields directly, so a
            ' V32 authentication block must carry one. Passing Nothing as the destination makes
            ' ConvertItem create a new setting object.
            If source.Authentication IsNot Nothing Then
                '認証
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.CAuthentication
                '認証-ユーザー認証設定　変換
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                source.Authentication.AuthSetting, Nothing)

                '認証-ユーザー登録　変換
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user collection conversion receives the application options; the
                    ' track collection below is converted without them.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                    source.Authentication.UserCollection, oAppOption)
                End If
                '認証-IC ｶｰﾄﾞ　変換
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _
                    source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function


    End Class

End Namespace
