' Converts device data from the 3.4 data model into the 6.12 model by building new 6.12 objects
' and copying or translating their fields. DataDatatoV612 handles backup data. It builds the
' address-book part, and the authentication part when one exists, and passes the authentication
' settings to CAuthSetting.ConvertItem. ConvertItem turns 3.4 string switches into Booleans
' through CCommon.ChengeBoolean and maps edit states through CCommon.GetEditFlag. It also derives
' the All/BlackOnly/Off function-limit strings from the 3.4 Boolean flags and fills a 20-entry
' authentication server list through the ConvertList overloads. No state is held between calls:
' the shared methods only create or fill objects, and a dest passed ByRef is reused instead of
' created.
Option Strict On
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV612Device = DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports DataObjectV34Device = DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V34toV612

    ''' <summary>デバイスデータ変換クラス</summary>
    Public Class CConvertDevice

        ''' <summary>デバイスデータの変換(3.4=>6.12)</summary>
        ''' <param name="_Device">3.4データオブジェクト</param>
        ''' <returns>Color6.12データオブジェクト</returns>
        ''' <remarks></remarks>
        <CLSCompliant(False)> Public Shared Function DevicetoV612(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice

            ' A new 6.12 device is built on each call and only these six identity fields are
            ' copied. _Device must not be Nothing, because its fields are read without a check.
            Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV612.CDevice

            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device

        End Function

        ''' <summary>バックアップデータの変換(3.4=>6.12)</summary>
        ''' <param name="source">3.4データオブジェクト</param>
        ''' <returns>Color6.12データオブジェクト</returns>
        ''' <remarks></remarks>
        <CLSCompliant(False)> Public Shared Function DataDatatoV612( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData, _
        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData


            ' dest is always a fresh object, and its Address part is created unconditionally
            ' below. Callers therefore get an empty address part rather than Nothing when the 3.4
            ' data has none.
            Dim dest As New DataObjectV612Device.CDeviceData


            'アドレス帳
            dest.Address = New DataObjectV612Device.CAddress
            ' Both the address part and its abbreviation collection are checked, since either may
            ' be Nothing in the 3.4 data. In that case AbbrCollection is not assigned here.
            If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then

                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

            End If

            'ユーザー認証
            If Not source.Authentication Is Nothing Then

                ' Authentication is created only when the 3.4 data has one, so dest.Authentication
                ' stays Nothing otherwise, unlike Address.
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CAuthentication
                ' Nothing is passed as dest, so ConvertItem builds and returns a new 6.12 setting.
                ' source.Authentication.AuthSetting is read without a null check and must be
                ' present.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                'ユーザーリスト
                If (Not source.Authentication.UserCollection Is Nothing) Then

                    ' Only the user conversion receives oAppOption; tracks and address entries are
                    ' converted without it.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)

                End If

                'トラックリスト
                If (Not source.Authentication.TrackCollection Is Nothing) Then

                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If

            End If

            Return dest

        End Function

    End Class
End Namespace

Namespace V34toV612.Common

    ''' <summary>変換クラス(共通)</summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>ステータス取得</summary>
        ''' <param name="objEditFlag">3.4ステータス</param>
        ''' <returns>6.12ステータス</returns>
        ''' <remarks></remarks>
        <CLSCompliant(False)> Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            ' Each 3.4 state maps to the 6.12 member with the same name. A value that matches none
            ' of the seven cases leaves the Select without a Return, so the function yields the
            ' default value of the 6.12 enum, which is zero.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>Boolean変換文字列から変換(6.12無しNo対応)</summary>
        ''' <param name="strParam">変換元文字列</param>
        ''' <returns>Boolean(True or False)</returns>
        ''' <remarks></remarks>
        <CLSCompliant(False)> Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and an empty
            ' string give False here without reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text: "1" gives True
            ' and "0" gives False. Any other text throws InvalidCastException, which is not caught
            ' here and reaches the caller.
            Return CBool(strParam)

        End Function

    End Class
End Namespace

Namespace V34toV612.DeviceManagement

    ''' <summary>デバイス管理</summary>
    Public Class CDeviceManagementInfo

        ''' <summary>デバイス管理情報の変換(バックアップ)</summary>
        ''' <param name="source">変換されるデバイス管理オブジェクト</param>
        ''' <returns>変換されたデバイス管理オブジェクト</returns>
        ''' <remarks></remarks>
        <CLSCompliant(False)> Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so when the caller passes Nothing, the caller's own variable also
            ' receives the new object. An existing dest is returned as the same instance.
            If dest Is Nothing Then

                dest = New DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            End If

            With dest

            End With

            Return dest

        End Function


    End Class
End Namespace

Namespace V34toV612.UserAuth

    ''' <summary>認証設定の変換クラス.</summary>
    Public Class CAuthSetting

        ''' <summary>認証設定変換メソッド.</summary>
        ''' <param name="source">変換元オブジェクト.</param>
        ''' <param name="dest">変換後オブジェクト.</param>
        ''' <returns>変換後オブジェクト.</returns>
        <CLSCompliant(False)> Public Shared Function ConvertItem(ByVal source As DataObjectV34Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV612Device.UserAuth.CAuthSetting) As DataObjectV612Device.UserAuth.CAuthSetting
            ' idx is shared by the three loops below. Each For loop resets it, so no value carries
            ' over between them.
            Dim idx As Integer = 0

            ' A Nothing dest is replaced by a new object, which reaches the caller through ByRef;
            ' DataDatatoV612 always passes Nothing. An existing dest is overwritten field by
            ' field, and fields not assigned here keep their previous values.
            If dest Is Nothing Then
                dest = New DataObjectV612Device.UserAuth.CAuthSetting
            End If

            With dest

                'STATUS設定
                .EditFlag = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.GetEditFlag(source.EditFlag)

                ' Every nested With below reads the matching 3.4 sub-object without a null check.
                ' CommonMode, AuthMode, ServerSetting, its FunctionLimit, TrackMode,
                ' PublicUserSetting and each of its print, send and limit parts must be set, or a
                ' NullReferenceException is thrown.
                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction
                    ' 3.4 stores these switches as strings. ChengeBoolean turns an empty string
                    ' into False and otherwise parses the text.
                    .IsNoAuthPrintOn = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                With .AuthMode

                    ' The auth type is kept in a local so the server-list step further down can
                    ' test it from inside the nested With blocks.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    Dim objAuthenticationServerInfo As DataObjectV612Device.UserAuth.Parameter.CAuthenticationServerInfo

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバー認証設定
                    With .ServerSetting

                        'サーバーの機能制限
                        With .FunctionLimit

                            ' The Is* Booleans come from the 3.4 string fields. The *2 strings
                            ' below come from the separate 3.4 Boolean IsEnable* fields, so the
                            ' two forms can differ when those 3.4 fields disagree.
                            .IsEnablePrint = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' Server function limits only ever take "All" or "Off"; "BlackOnly" is
                            ' produced only for the public-user limits further down.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"

                            End If

                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is rebuilt from scratch, so any entries already in an
                        ' existing dest are dropped. The 3.4 list must not be Nothing, because its
                        ' Count is read.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            ' Passing Nothing as the second argument selects the overload that
                            ' returns a new CActiveDirectoryDomainInfo. The one-argument overload
                            ' used later returns a CAuthenticationServerInfo instead.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing))

                        Next

                        ' startNumber is the index of the first blank placeholder entry. It stays
                        ' 1 unless a real server entry is added below.
                        Dim startNumber As Integer = 1

                        'サーバー認証情報
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Real server entries are added only when the auth type is exactly
                        ' "Server". For any other auth type, or an unlisted server type, the list
                        ' holds only the 20 placeholders.
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"

                                    ' The first entry is built from the server setting itself and
                                    ' gets Index "1".
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    startNumber = 2

                                    ' Domain entries take their Index from the 3.4 data, not from
                                    ' startNumber; startNumber only counts how many slots they
                                    ' have used.
                                    For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' At most 19 domains are added, so together with the first
                                        ' entry the list never exceeds 20. For example, 3 domains
                                        ' give startNumber 5 and placeholders 5 to 20, 20 entries
                                        ' in all; 25 domains give startNumber 21 and no
                                        ' placeholders.
                                        If idx < 19 Then

                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                                            startNumber = startNumber + 1

                                        End If

                                    Next

                                Case "Nds"

                                    ' Nds and Ntlm each add a single entry, so placeholders run
                                    ' from 2 to 20, which again makes 20 entries.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    startNumber = 2

                                Case "Ntlm"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    startNumber = 2

                            End Select

                        End If

                        ' Placeholders run from startNumber through 20 inclusive. With no real
                        ' entries that is 20 blank entries, indexed "1" to "20". When startNumber
                        ' is 21 or more, none are added.
                        If startNumber <= 20 Then

                            For idx = startNumber To 20

                                objAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Each placeholder carries only its Index as text, for example
                                ' "7"; every other field keeps the CAuthenticationServerInfo
                                ' defaults.
                                objAuthenticationServerInfo.Index = idx.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)

                            Next

                        End If

                    End With

                End With

                With .TrackMode

                    .TrackType = source.TrackMode.TrackType

                End With

                With .PublicUserSetting

                    ' Public-user identity and account fields, including the password, are copied
                    ' as they are, with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    'サーバーの機能制限
                    With .FunctionLimit

                        .IsEnablePrint = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'プリント
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then

                            ' The print level is chosen from the 3.4 Boolean IsPrint flags, colour
                            ' first: colour allowed gives "All", otherwise monochrome allowed
                            ' gives "BlackOnly". If print is enabled but neither flag is True,
                            ' EnablePrint2 is not assigned and keeps whatever dest already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                                .EnablePrint2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                                .EnablePrint2 = "BlackOnly"

                            End If

                        Else

                            .EnablePrint2 = "Off"

                        End If

                        'プリント予約
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

                            ' Print reservation follows the same colour-then-monochrome rule as
                            ' print and also uses the print flags. It likewise leaves
                            ' EnablePrintSend2 unassigned when neither flag is True.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                                .EnablePrintSend2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                                .EnablePrintSend2 = "BlackOnly"

                            End If

                        Else

                            .EnablePrintSend2 = "Off"

                        End If

                        'スキャン または PullScan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then

                            ' Scan has no unassigned case: without colour send it falls back to
                            ' "BlackOnly", so enabled scan always yields "All" or "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then

                                .EnableScan2 = "All"

                            Else

                                .EnableScan2 = "BlackOnly"

                            End If

                        Else

                            .EnableScan2 = "Off"

                        End If


                        'コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then

                            ' Copy is decided by the print flags, not the send flags. It has the
                            ' same unassigned case as print when neither colour nor monochrome
                            ' print is allowed.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                                .EnableCopy2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                                .EnableCopy2 = "BlackOnly"

                            End If

                        Else

                            .EnableCopy2 = "Off"

                        End If

                        'メール送信
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax/mail send mirrors scan: it chooses between "All" and "BlackOnly"
                            ' from the colour send flag alone.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then

                                .EnableFaxSend2 = "All"

                            Else

                                .EnableFaxSend2 = "BlackOnly"

                            End If

                        Else

                            .EnableFaxSend2 = "Off"

                        End If

                    End With

                    'トータルプリント
                    With .TotalPrint

                        ' Limit values are copied unchanged; only the on/off switch goes through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    'モノクロプリント設定
                    With .BwPrint

                        ' The dest IsPrint flags here come from the 3.4 string Print fields,
                        ' whereas the *2 choices above read the 3.4 Boolean IsPrint fields. The
                        ' results differ if those two 3.4 fields disagree.
                        .IsLimitOn = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    'カラープリント設定
                    With .ColorPrint

                        .IsLimitOn = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    'カラーPullScan/送信の設定
                    With .ColorSend

                        .IsSend = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                End With

            End With

            ' The instance held in dest is returned, so the ByRef argument and the return value
            ' refer to one object.
            Return dest

        End Function

        ''' <summary>変換メソッド(ActiveDirectory用)</summary>
        ''' <param name="source">3.4データオブジェクト</param>
        ''' <param name="dest">6.12データオブジェクト</param>
        ''' <returns>6.12データオブジェクト</returns>
        <CLSCompliant(False)> Public Shared Function ConvertList( _
                                                    ByVal source As DataObjectV34Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                    ByRef dest As DataObjectV612Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                                    ) As DataObjectV612Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' ConvertItem calls this with Nothing, so a new domain entry is made each time. An
            ' existing dest has its three fields overwritten.
            If dest Is Nothing Then

                dest = New DataObjectV612Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            End If

            ' Entry is copied as text here, whereas the server-list overload further down parses
            ' it into a Boolean.
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>変換メソッド(ServerSetting用)</summary>
        ''' <param name="source">3.4データオブジェクト</param>
        ''' <returns>6.12データオブジェクト</returns>
        <CLSCompliant(False)> Public Shared Function ConvertList( _
                                                    ByVal source As DataObjectV34Device.UserAuth.Parameter.CServerSetting _
                                                    ) As DataObjectV612Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A fresh entry is built on each call. A ServerType other than the three handled
            ' leaves the entry with default values and no EditFlag change.
            Dim dest As New DataObjectV612Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                ' ServerType is matched as exact text, so "ActiveDirectory", "Nds" and "Ntlm" must
                ' appear with exactly this spelling.
                Select Case source.ServerType
                    Case "ActiveDirectory"

                        ' The main server always takes slot "1", and ConvertItem starts its later
                        ' entries and placeholders after it.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' SetEditFlag works on the new entry's own flag: a Modified value becomes
                        ' Appended, and any other value is kept.
                        SetEditFlag(.EditFlag)

                    Case "Nds"

                        ' For Nds only the entry flag is set; no index, name or domain is copied,
                        ' so this entry's Index keeps its default.
                        .IsEntryInfo = False

                        SetEditFlag(.EditFlag)

                    Case "Ntlm"

                        ' Ntlm uses the NTLM domain as both the server name and the NtlmInfo
                        ' domain, in the same way as the ActiveDirectory case.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        SetEditFlag(.EditFlag)


                End Select

            End With

            Return dest

        End Function

        ''' <summary>変換メソッド(ActiveDirectory用)</summary>
        ''' <param name="source">3.4データオブジェクト</param>
        ''' <returns>6.12データオブジェクト</returns>
        <CLSCompliant(False)> Public Shared Function ConvertList( _
                                                    ByVal source As DataObjectV34Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                                    ) As DataObjectV612Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Each domain becomes a separate server entry of type ActiveDirectory, with the domain
            ' as its server name.
            Dim dest As New DataObjectV612Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                .Index = source.Index
                ' Entry is a 3.4 string, so an empty value gives False, and text that cannot be
                ' parsed throws from ChengeBoolean.
                .IsEntryInfo = DataConvertV612.UnityToUnity.V34toV612.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With

            Return dest

        End Function


        ''' <summary>ステータス設定</summary>
        ''' <param name="enmEditFlag">ステータス</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV612Device.Common.CEnumDefine.EEditFlag)

            ' The flag is passed ByRef, so the caller's field changes in place. Only Modified is
            ' rewritten, to Appended; all other values pass through unchanged.
            Select Case enmEditFlag

                Case DataObjectV612Device.Common.CEnumDefine.EEditFlag.Modified

                    enmEditFlag = DataObjectV612Device.Common.CEnumDefine.EEditFlag.Appended


            End Select

        End Sub

    End Class
End Namespace
