' Converts authentication settings, users, auth data, counters and tracking entries between the
' SDK structures and the program's data objects, in both directions, using only shared methods and
' no stored state. The FromSdk methods copy through CFromSdkConverter.CopyToDataObject and then
' normalise the result: they mark entries Registered and blank a BoxNumberLimit whose limit is
' off. The ToSdk methods copy through CToSdkConverter.CopyToSdkData and then patch values the
' device rejects, such as AuthNo 0, zero print limits and a default server with no entered server.
' Auth data travels as uppercase hex text on the data-object side and as bytes on the SDK side.
' The counter-list methods need a destination collection already filled with users or tracks to
' look up, while the track-list method rebuilds its collection from scratch.
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.SDKConvertV31.Conv
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace Converter
Public Class CAuthConverter

    '認証機能情報のSDK変換--------------------------------------------------------------
#Region "SetToAuthCapabilityFromSdk 認証機能情報のSDK変換"
    ''' <summary>
    ''' 認証機能情報のSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub SetToAuthCapabilityFromSdk(ByVal source As DRADEVIO.OpenApiSDKv3.Outer.Struct.cAuthCapability, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthCapability)
        ' Only MaxEntry is carried over, and it is stored as text, so a device value of 100
        ' becomes "100".
        dest.MaxEntry = source.MaxEntry.ToString()
    End Sub
#End Region

    '認証機能設定のSDK変換--------------------------------------------------------------
#Region "SetToAuthSettingFromSdk 認証機能設定のSDK変換"
    ''' <summary>
    ''' 認証機能設定のSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub SetToAuthSettingFromSdk(ByVal source As cAuthPermanentInf, _
                                                    ByRef dest As CAuthSetting)

        ' The copier returns the object to keep, and it is assigned back into the ByRef dest so
        ' the caller receives the filled instance.
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
        dest.EditFlag = CEnumDefine.EEditFlag.Registered

        ' 認証サーバー登録データのEditFlagもUpdateにする
        ' => 送信対象のため
        For Each _authServerInfo As CAuthenticationServerInfo In dest.AuthMode.ServerSetting.AuthenticationServerInfoList
            ' Only server entries whose IsEntryInfo is True are flagged; the other entries keep
            ' whatever EditFlag the copy left on them.
            With _authServerInfo
                If .IsEntryInfo Then
                    .EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            End With
        Next

    End Sub
#End Region

    '認証ユーザー登録のSDK変換--------------------------------------------------------------
#Region "SetToUserFromSdk 認証ユーザー登録のSDK変換"
    ''' <summary>
    ''' 認証ユーザー登録のSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub SetToUserFromSdk(ByVal source As cUserAuthSetting, _
                                                    ByRef dest As CUserInfo)

        ' BoxNumberLimitがLimitOnの状態でデータを取得するデバイスもある
        ' BoxNumberLimitがLimitOff(0)である場合は、Limit来ていれば消しておく
        ' => 過去にBoxNumberLimitがLimitOnの状態でデータを取得し、LimitOff(0)に変更し
        '   コピー登録した場合LimitOnが勝ってしまう。そのため
        ' ※本来在ってはいけない状態と考えられるが取得できる現状を考慮する
        dest.AuthUserSetting = CFromSdkConverter.CopyToDataObject(source, dest.AuthUserSetting)
        ' For example, a user read with IsLimitOn False and Limit "50" leaves here with Limit "0";
        ' when the limit is on, the copied value is kept.
        If dest.AuthUserSetting.BoxNumberLimit.IsLimitOn = False Then
            dest.AuthUserSetting.BoxNumberLimit.Limit = "0"
        End If
        ' The Registered flag is set on the CUserInfo wrapper, not on AuthUserSetting itself.
        dest.EditFlag = CEnumDefine.EEditFlag.Registered

    End Sub
#End Region

    '認証ユーザー情報リストのSDK変換--------------------------------------------------------------
#Region "SetToPublicUserListFromSdk 認証ユーザー情報リストのSDK変換"
    ''' <summary>
    ''' 認証ユーザー情報リストのSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub SetToPublicUserListFromSdk(ByVal source As cUserAuthSetting, _
                                                    ByRef dest As CAuthUserSetting)

        ' BoxNumberLimitがLimitOnの状態でデータを取得するデバイスもある
        ' BoxNumberLimitがLimitOff(0)である場合は、Limit来ていれば消しておく
        ' => 過去にBoxNumberLimitがLimitOnの状態でデータを取得し、LimitOff(0)に変更し
        '   コピー登録した場合LimitOnが勝ってしまう。そのため
        ' ※本来在ってはいけない状態と考えられるが取得できる現状を考慮する
        dest = CFromSdkConverter.CopyToDataObject(source, dest)
        ' This does the same BoxNumberLimit normalisation as SetToUserFromSdk, but no EditFlag is
        ' set because dest is the bare setting object.
        If dest.BoxNumberLimit.IsLimitOn = False Then
            dest.BoxNumberLimit.Limit = "0"
        End If

    End Sub
#End Region

    'ユーザー認証データのSDK変換--------------------------------------------------------------
#Region "SetToUserAuthDataFromSdk ユーザー認証データのSDK変換"
    ''' <summary>
    ''' ユーザー認証データのSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub SetToUserAuthDataFromSdk(ByVal source As DRADEVIO.OpenApiSDKv3.Outer.Struct.cUserAuthData, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CUserAuthData)

        ' Numeric SDK fields are kept as strings on the data-object side.
        dest.AuthNo = Convert.ToString(source.AuthNo)
        ' The size is the full length of the raw array even when only the card ID head is
        ' converted below. For example, a 16-byte FeliCa record gives AuthDataSize "16" but an
        ' AuthData of 16 hex characters.
        dest.AuthDataSize = If(source.AuthData Is Nothing, "0", Convert.ToString(source.AuthData.Length))
        dest.DeviceAuthMethod = source.DeviceAuthMethod.ToString()

        ' When the array is Nothing or empty, AuthData and CardType are not touched, so dest keeps
        ' any values it already had.
        If (Not source.AuthData Is Nothing AndAlso source.AuthData.Length > 0) Then
            If (source.DeviceAuthMethod = eDeviceAuthMethod.CardAuth) Then
                'IC認証の場合、先頭4(8)バイトをIDとする。
                '当該部分のみ変換を行う。
                Dim headDataSize As Integer
                ' Any card type other than Mifare takes the 8-byte branch.
                If (source.CardType = eCardType.Mifare) Then
                    'Mifareの場合
                    headDataSize = 4
                Else
                    'Felicaの場合
                    headDataSize = 8
                End If

                ' AuthData must hold at least headDataSize bytes, because the helper indexes that
                ' many bytes without checking the length. For example, Mifare bytes 12 34 56 78 9A
                ' give "12345678".
                dest.AuthData = convertByteArrayToHexString_IC(source.AuthData, headDataSize)
                ' CardType is written only on the card path; for other methods it stays as it was
                ' in dest.
                dest.CardType = source.CardType.ToString()
            Else
                ' Non-card methods keep every byte, so {0x41, 0x42} becomes "4142".
                dest.AuthData = convertByteArrayToHexString(source.AuthData)
            End If
        End If
    End Sub
#End Region

    'ユーザー認証データのSDK変換--------------------------------------------------------------
#Region "SetToUserAuthDataFromSdk(2) ユーザー認証データのSDK変換"
    ''' <summary>
    ''' ユーザー認証データのSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)>
    Public Shared Sub SetToUserAuthDataFromSdk(ByVal _deviceAuthMethod As String, _
                                                    ByVal _cardType As String, _
                                                    ByVal authData As Byte(), _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CUserAuthData)

        ' This overload takes its values already as strings and bytes, and unlike the struct
        ' overload it does not set AuthNo.
        dest.AuthDataSize = If(authData Is Nothing, "0", Convert.ToString(authData.Length))
        dest.DeviceAuthMethod = _deviceAuthMethod

        If (Not authData Is Nothing AndAlso authData.Length > 0) Then
            ' The comparison is exact and case-sensitive, so only "CardAuth" takes the card
            ' branch.
            If (_deviceAuthMethod.Equals("CardAuth")) Then
                'IC認証の場合、先頭4(8)バイトをIDとする。
                '当該部分のみ変換を行う。
                Dim headDataSize As Integer
                ' The match is case-sensitive, so "MIFARE", or a Nothing card type, falls to the
                ' 8-byte branch.
                If ("Mifare".Equals(_cardType)) Then
                    'Mifareの場合
                    headDataSize = 4
                Else
                    'Felicaの場合
                    headDataSize = 8
                End If

                dest.AuthData = convertByteArrayToHexString_IC(authData, headDataSize)
                ' The card type string is stored exactly as passed, without normalising its case.
                dest.CardType = _cardType
            Else
                dest.AuthData = convertByteArrayToHexString(authData)
            End If
        End If
    End Sub
#End Region

    <CLSCompliant(False)> _
    Private  Shared Function convertByteArrayToHexString(ByVal  source As Byte()) As String
        ' Each byte adds two uppercase hex digits, so {0x0A, 0xFF} produces "0AFF" and an empty
        ' array produces an empty string.
        Dim hexString As String = ""
        For i As Integer = 0 To source.Length - 1
            hexString = hexString & source(i).ToString("X2")
        Next
        Return hexString
    End Function

    ''' <summary>
    ''' This converts only the first authDataSize bytes and ignores the rest, so {1, 2, 3, 4, 5}
    ''' with size 4 gives "01020304".
    ''' </summary>
    <CLSCompliant(False)> _
    Private  Shared Function convertByteArrayToHexString_IC(ByVal  source As Byte(), _
                                                            ByVal  authDataSize As Integer) As String
        Dim hexString As String = ""
        For i As Integer = 0 To authDataSize - 1
            hexString = hexString & source(i).ToString("X2")
        Next
        Return hexString
    End Function

    '認証ユーザー用カウンター情報リストのSDK変換--------------------------------------------------------------
#Region "SetToUserCounterListFromSdk 認証ユーザー用カウンター情報リストのSDK変換"
    ''' <summary>
    ''' 認証ユーザー用カウンター情報リストのSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    Public Shared Sub SetToUserCounterListFromSdk(ByVal source As ArrayList, _
                                                    ByRef dest As CUserInfoCollection)
        ' A Nothing collection makes the method return without doing anything; unlike
        ' SetToTrackListFromSdk, it does not create a new collection.
        If (dest Is Nothing) Then
            Return

        End If

        Dim _sourceUserCounter As cUserCounterInf
        Dim _destUserInfo As CUserInfo

        For i As Integer = 0 To source.Count - 1
            ' Every element must be a cUserCounterInf, otherwise DirectCast throws
            ' InvalidCastException.
            _sourceUserCounter = DirectCast(source(i), cUserCounterInf)

            ' PublicInfoにあらかじめワーク内で各ユーザー宛に登録しておいたデータに上書きするため
            ' ItemByAuthNoプロパティを使用してデータ取得する。
            _destUserInfo = dest.ItemByAuthNo(Convert.ToInt32(_sourceUserCounter.AuthNo))
            ' The counter is copied onto the user's existing AuthCounter object, so fields the
            ' copier does not set keep their earlier values.
            _destUserInfo.AuthCounter = CFromSdkConverter.CopyToDataObject(_sourceUserCounter, _destUserInfo.AuthCounter)
            ' AuthNo and UserType are written explicitly as strings after the copy, overriding
            ' whatever the copier produced for them.
            _destUserInfo.AuthCounter.AuthNo = _sourceUserCounter.AuthNo.ToString()
            _destUserInfo.AuthCounter.UserType = _sourceUserCounter.UserType.ToString()
            ' The entry found by AuthNo is stored at position i, so the collection lines up with
            ' the source order. When the source lists users in the same order as dest, this writes
            ' each entry back in place.
            dest.Item(i) = _destUserInfo
        Next

    End Sub
#End Region

    '追跡ID情報リストのSDK変換--------------------------------------------------------------
#Region "SetToTrackCounterListFromSdk 追跡ID情報リストのSDK変換"
    ''' <summary>
    ''' 追跡ID情報リストのSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    Public Shared Sub SetToTrackCounterListFromSdk(ByVal source As ArrayList, _
                                                    ByRef dest As CTrackInfoCollection)

        ' As with the user counters, a Nothing collection is left alone and the method returns at
        ' once.
        If (dest Is Nothing) Then
            Return
        End If

        Dim _destTrackInfo As CTrackInfo
        Dim _sourceTrackCounter As cTrackCounterInf

        For i As Integer = 0 To source.Count - 1
            _sourceTrackCounter = DirectCast(source(i), cTrackCounterInf)

            ' Tracks are matched by their numeric TrackID, so dest must already hold an entry for
            ' every TrackID in the source.
            _destTrackInfo = dest.ItemByTrackID(Convert.ToInt32(_sourceTrackCounter.TrackID))

            _destTrackInfo.TrackCounter = CFromSdkConverter.CopyToDataObject(_sourceTrackCounter, _destTrackInfo.TrackCounter)
            ' TrackID and TrackType are forced to their string forms after the generic copy.
            _destTrackInfo.TrackCounter.TrackID = _sourceTrackCounter.TrackID.ToString()
            _destTrackInfo.TrackCounter.TrackType = _sourceTrackCounter.TrackType.ToString()
            ' As in SetToUserCounterListFromSdk, the matched entry is placed at the source's index
            ' i.
            dest.Item(i) = _destTrackInfo

        Next

    End Sub
#End Region

    '追跡IDリストのSDK変換--------------------------------------------------------------
#Region "SetToTrackListFromSdk 追跡IDリストのSDK変換"
    ''' <summary>
    ''' 追跡IDリストのSDK変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    Public Shared Sub SetToTrackListFromSdk(ByVal source As ArrayList, _
                                                    ByRef dest As CTrackInfoCollection)
        ' Here a missing collection is created, and because dest is ByRef the caller gets the new
        ' instance.
        If (dest Is Nothing) Then
            dest = New CTrackInfoCollection()
        End If

        ' Clearing first means the result holds only the source tracks, in source order, with
        ' nothing left from earlier reads.
        dest.Clear()

        Dim _sourceTrackSetting As DRADEVIO.OpenApiSDKv3.Outer.Struct.cTrackSetting
        Dim _destTrackInfo As CTrackInfo
        For i As Integer = 0 To source.Count - 1
            _sourceTrackSetting = DirectCast(source(i), DRADEVIO.OpenApiSDKv3.Outer.Struct.cTrackSetting)

            ' A fresh CTrackInfo is built for each element, so its TrackSetting starts from the
            ' constructor's defaults before the copy.
            _destTrackInfo = New CTrackInfo()

            _destTrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered

            _destTrackInfo.TrackSetting = CFromSdkConverter.CopyToDataObject(_sourceTrackSetting, _
                                                                                _destTrackInfo.TrackSetting)

            ' BoxNumberLimitがLimitOnの状態でデータを取得するデバイスもある
            ' BoxNumberLimitがLimitOff(0)である場合は、Limit来ていれば消しておく
            ' => 過去にBoxNumberLimitがLimitOnの状態でデータを取得し、LimitOff(0)に変更し
            '   コピー登録した場合LimitOnが勝ってしまう。そのため
            ' ※本来在ってはいけない状態と考えられるが取得できる現状を考慮する
            If _destTrackInfo.TrackSetting.BoxNumberLimit.IsLimitOn = False Then
                _destTrackInfo.TrackSetting.BoxNumberLimit.Limit = "0"
            End If

            ' Entries are appended, so duplicate TrackIDs in the source give duplicate entries.
            dest.Add(_destTrackInfo)
        Next

    End Sub
#End Region

    '認証機能設定のdest変換--------------------------------------------------------------
#Region "UpdateAuthSettingToSdk 認証機能設定のdest変換"
    ''' <summary>
    ''' 認証機能設定のdest変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateAuthSettingToSdk(ByVal source As CAuthSetting, _
                                                    ByRef dest As cAuthPermanentInf)

        ' The generic copy runs first, and the adjustments below change only the SDK structure it
        ' returned.
        dest = CToSdkConverter.CopyToSdkData(source, dest)

        ' With no authentication, the assigned-user mode is forced to AssignedUser, whatever the
        ' source held.
        If dest.AuthMode.AuthType = eComAuthType.NoAuth Then
            dest.AuthMode.AssignedAuthUser = eAssignedAuthUser.AssignedUser
        End If

        If dest.AuthMode.ServerSetting.AuthenticationServerInfoList.AuthenticationServerInfo Is Nothing OrElse _
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList.AuthenticationServerInfo.Length = 0 Then
            ' No server list, or an empty one, sends DefaultServer None.
            dest.AuthMode.ServerSetting.DefaultServer = eDefaultServer.None
        Else
            Dim _entryOnlyOneServerFlag As Boolean = False
            For i As Integer = 0 To dest.AuthMode.ServerSetting.AuthenticationServerInfoList.AuthenticationServerInfo.Length - 1
                If dest.AuthMode.ServerSetting.AuthenticationServerInfoList.AuthenticationServerInfo(i).Entry Then
                    ' One entered server is enough, so the loop stops at the first server whose
                    ' Entry is True.
                    _entryOnlyOneServerFlag = True
                    Exit For
                End If
            Next
            ' 当該デバイス(cPrivateServerInfos)で１件以上のServerEntryがSDK登録されていない状態である場合は
            ' DefaultServerの0をSDK登録する。
            If Not _entryOnlyOneServerFlag Then
                ' When servers exist but none is entered, DefaultServer is also reset to None;
                ' otherwise the copied DefaultServer is kept.
                dest.AuthMode.ServerSetting.DefaultServer = eDefaultServer.None
            End If
        End If

    End Sub
#End Region

    '認証ユーザー登録のdest変換--------------------------------------------------------------
#Region "UpdateUserAuthSettingToSdk 認証ユーザー登録のdest変換"
    ''' <summary>
    ''' 認証ユーザー登録のdest変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateUserAuthSettingToSdk(ByVal source As CUserInfo, _
                                                    ByRef dest As cUserAuthSetting)

        ' Only AuthUserSetting is sent; the counter and auth data of the CUserInfo go through
        ' their own methods.
        dest = CToSdkConverter.CopyToSdkData(source.AuthUserSetting, dest)

        '認証ユーザー登録用PartNoは1000人目迄だが、PartNo=0でデバイスに登録に行く人がいた。。。
        If dest.AuthNo > 1000 OrElse dest.AuthNo = 0 Then
            ' For example, AuthNo 0 or 1001 becomes 1, while 500 is kept; negative numbers are not
            ' caught by this check.
            dest.AuthNo = 1
        End If

        ' PrintLimit=0はデバイスに登録に行かない（DAS）=> デフォルトの1にする
        ' => まだ在るみたい（取説）
        If dest.BwPrint.Limit = 0 Then
            ' Each print limit that arrives as 0 is raised to 1, so BwPrint 0 becomes 1 and
            ' BwPrint 20 stays 20.
            dest.BwPrint.Limit = 1
        End If
        If dest.ColorPrint.Limit = 0 Then
            dest.ColorPrint.Limit = 1
        End If
        If dest.TotalPrint.Limit = 0 Then
            dest.TotalPrint.Limit = 1
        End If

        ' BoxNumberLimitがLimitOff(0)である場合は、Limit=0をデバイスは受け付けない
        ' => 0が存在するとすれば"0"なので、0にする
        If dest.BoxNumberLimit.LimitOn = eComOnOffEnabled.Off_0 Then
            ' This is the ToSdk side of the FromSdk normalisation, which stores an off limit as
            ' the text "0".
            dest.BoxNumberLimit.Limit = 0
        End If

    End Sub
#End Region

    '認証ユーザー情報リストのdest変換--------------------------------------------------------------
#Region "UpdatePublicUserAuthSettingToSdk 認証ユーザー情報リストのdest変換"
    ''' <summary>
    ''' 認証ユーザー情報リストのdest変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdatePublicUserAuthSettingToSdk(ByVal source As CUserInfo, _
                                                    ByRef dest As cUserAuthSetting)

        ' The same copy and AuthNo range rule as UpdateUserAuthSettingToSdk apply here.
        dest = CToSdkConverter.CopyToSdkData(source.AuthUserSetting, dest)

        ' 認証ユーザー登録用PartNoは1000人目迄だが、PartNo=0でデバイスに登録に行く人がいた。。。
        If dest.AuthNo > 1000 OrElse dest.AuthNo = 0 Then
            dest.AuthNo = 1
        End If

        ' PublicUserListは、認証ユーザー自体の情報ではなく共通の認証ユーザー用初期設定を保持するため
        ' 本来はこのような呼ばれ方はしないが、一応値を初期化しておく
        dest.TargetTrackType = eTargetTrackType.NoTrack
        ' The track and user-type fields are overwritten with fixed values whatever the source
        ' held, and BoxNumberLimit is not adjusted in this method.
        dest.TrackID = 1
        dest.TrackName = ""
        dest.UserType = eAuthSettingUserType.GeneralUser

        ' PrintLimit=0はデバイスに登録に行かない（DAS）=> デフォルトの1にする
        If dest.BwPrint.Limit = 0 Then
            dest.BwPrint.Limit = 1
        End If
        If dest.ColorPrint.Limit = 0 Then
            dest.ColorPrint.Limit = 1
        End If
        If dest.TotalPrint.Limit = 0 Then
            dest.TotalPrint.Limit = 1
        End If

    End Sub
#End Region

    'ユーザー認証データのdest変換--------------------------------------------------------------
#Region "UpdateUserAuthDataToSdk ユーザー認証データのdest変換"
    ''' <summary>
    ''' ユーザー認証データのdest変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateUserAuthDataToSdk(ByVal source As CUserInfo, _
                                                        ByRef dest As DRADEVIO.OpenApiSDKv3.Outer.Struct.cUserAuthData)

        ' AuthUserSetting.AuthNo is stored as text, so it must parse as an integer or
        ' Convert.ToInt64 throws.
        dest.AuthNo = Convert.ToInt64(source.AuthUserSetting.AuthNo)

        ' DefaultCardTypeがMifareかFeliCaか見極めるため
        ' デバイス上においてMifareのDefaultCardTypeに設定されている場合がある
        ' デバイス上ではMifareとFeliCaとしつつ、SDK上では1とFFFFFFFFFFFFFFで表現する
        ' SDKはデフォルトがFEFEFEFEFEFEFEFE、デバイスはFFFFFFFFFFFFFFFFを初期値とするため
        ' SDK経由でデータをデバイスへ登録する場合には変換（この場合、デバイスはSDKとするため変換がされず格納される）
        ' する必要がある
        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
            ' This changes the caller's CUserInfo, not just dest. A card ID is padded with F to 32
            ' hex characters (16 bytes) or cut down to 32. For example, "12345678" becomes
            ' "12345678" followed by 24 F characters, and a Nothing AuthData becomes 32 F
            ' characters.
            source.UserAuthData.AuthData = (source.UserAuthData.AuthData & "FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF").Substring(0, 32)
        Else
            ' ID&Passの場合のおけるCArdTypeのデフォルトは0（空）
            source.UserAuthData.CardType = ""
        End If
        ' The hex text becomes bytes, so 32 characters give 16 bytes.
        dest.AuthData = convertHexStringToByteArray(source.UserAuthData.AuthData)
        dest.AuthDataSize = Convert.ToInt16(dest.AuthData.Length)

        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then

            ' The card type is matched without regard to case; any value other than FeliCa or
            ' Mifare leaves dest.CardType unchanged.
            If (source.UserAuthData.CardType.ToUpper() = "FELICA") Then
                dest.CardType = eCardType.FeliCa
            ElseIf (source.UserAuthData.CardType.ToUpper() = "MIFARE") Then
                dest.CardType = eCardType.Mifare
            End If
        End If

    End Sub
#End Region

    Private Shared Function convertHexStringToByteArray(ByVal source As String) As Byte()
        ' Nothing or an empty string gives Nothing rather than an empty array.
        If (source Is Nothing OrElse source.Equals("")) Then
            Return Nothing
        End If
        ' The array length is half the character count, so "0AFF" gives 2 bytes.
        Dim byteData As Byte() = New Byte(Convert.ToInt32(source.Length / 2) - 1) {}
        For i As Integer = 0 To byteData.Length - 1
            ' Each pair of characters is parsed as one hex byte, accepting upper or lower case; a
            ' non-hex pair throws FormatException.
            byteData(i) = [Byte].Parse(source.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next
        Return byteData
    End Function

    'ユーザーカウンターのdest変換--------------------------------------------------------------
#Region "UpdateUserCounterToSdk ユーザーカウンターのdest変換"
    ''' <summary>
    ''' ユーザーカウンターのdest変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateUserCounterToSdk(ByVal source As CUserInfo, _
                                                    ByRef dest As cUserCounterInf)

        ' Counters are copied as they are, with no adjustment.
        dest = CToSdkConverter.CopyToSdkData(source.AuthCounter, dest)

    End Sub
#End Region

    '追跡情報別ユーザーカウンターのdest変換--------------------------------------------------------------
#Region "UpdateTrackCounterToSdk 追跡情報別ユーザーカウンターのdest変換"
    ''' <summary>
    ''' 追跡情報別ユーザーカウンターのdest変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateTrackCounterToSdk(ByVal source As CTrackInfo, _
                                                     ByRef dest As cTrackCounterInf)

        ' Track counters are also copied without adjustment, unlike track settings.
        dest = CToSdkConverter.CopyToSdkData(source.TrackCounter, dest)

    End Sub
#End Region

    '追跡情報のdest変換--------------------------------------------------------------
#Region "UpdateTrackSettingToSdk 追跡情報のdest変換"
    ''' <summary>
    ''' 追跡情報のdest変換
    ''' </summary>
    ''' <param name="source">Souce</param>
    ''' <param name="dest">Dest</param>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Shared Sub UpdateTrackSettingToSdk(ByVal source As CTrackInfo, _
                                                        ByRef dest As DRADEVIO.OpenApiSDKv3.Outer.Struct.cTrackSetting)

        dest = CToSdkConverter.CopyToSdkData(source.TrackSetting, dest)

        '追跡情報
        'エンティティに不足する以下のプロパティをセットする
        '※TrackType=1固定
        dest.TrackType = eComTrackType.Name
        dest.EnableTrackPassword = True

        ' PrintLimitがLimit未取得で0がくる可能性がある
        ' Or PrintLimitがLimit未取得でデータが来ない可能性がある
        ' => 0がセットしてある場合に限り、1をセットする

        'デバイス側設定
        'NoなどのEnable =>Off
        'Limitは、Onにしておく
        'bw=1
        'color=1
        'total=1

        'BwPrint
        '0は無効のため、応急処置として実行しておく
        If dest.BwPrint.Limit = 0 Then
            ' As for users, a zero limit is raised to 1, because the device does not accept 0.
            dest.BwPrint.Limit = 1
        End If

        'FullColorPrint
        '0は無効のため、応急処置として実行しておく
        If dest.ColorPrint.Limit = 0 Then
            dest.ColorPrint.Limit = 1
        End If

        'TotalPrint
        '0は無効のため、応急処置として実行しておく
        If dest.TotalPrint.Limit = 0 Then
            dest.TotalPrint.Limit = 1
        End If

        'BoxNumberLimitがLimitOff(0)である場合は、Limit=0をデバイスは受け付けない
        '0が存在するとすれば"0"なので、0にする
        If dest.BoxNumberLimit.LimitOn = eComOnOffEnabled.Off_0 Then
            ' This matches UpdateUserAuthSettingToSdk, so an off BoxNumberLimit always goes out
            ' with the number 0.
            dest.BoxNumberLimit.Limit = 0
        End If


    End Sub
#End Region


End Class
End Namespace
