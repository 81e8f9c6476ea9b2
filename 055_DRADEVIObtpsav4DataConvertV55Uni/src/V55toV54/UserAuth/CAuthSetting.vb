' Converts V55 user-authentication settings into the V54 shape through ConvertItem, which writes
' into a passed destination or a newly created one. Most fields are copied verbatim, but three
' things change. An auth type of DeviceAndExtServer becomes Device. The five server-side
' function-limit booleans are re-derived from V55's string limits. A track type of UserSelect is
' resolved according to IsNeedTrack. ConvertList converts one Active Directory domain entry and is
' called once per entry while the server settings are filled.
Namespace V55toV54.UserAuth
''' <summary>
''' UnityV55 -> UnityV54データ変換用クラス（ユーザー認証 ： 認証設定情報）
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsNeedTrack">共有ビンは必要か</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV54.Device.UserAuth.CAuthSetting
        ' i is the loop index for the Active Directory domain list copied below.
        Dim i As Integer = 0
        ' dest is ByRef, so a created object also reaches the caller. The nested parts
        ' (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and
        ' its children) are filled in place rather than replaced, so the V54 object must already
        ' provide them.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.CAuthSetting
        End If

        With dest
            'ログインユーザー種別
            'ログイン](CommonMode)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            'モード(AuthMode)
            With .AuthMode
                'AuthType = DeviceAndServer
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' The first and last branches both copy the value as is, so only
                    ' DeviceAndExtServer is rewritten, to Device. For example, DeviceAndServer
                    ' stays DeviceAndServer.
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    '機能制限拡張の変更対応
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin


                'サーバー詳細設定(ServerSetting)
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType

                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The V54 domain list is always replaced by a new one and filled in source
                    ' order, one ConvertList result per entry; an empty source list leaves it
                    ' empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    'コレクション
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next

                    '機能制限(FunctionLimit)
                    With .FunctionLimit
                        ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                        ' IsEnableFaxSend are copied here but always overwritten below from the
                        ' V55 string limits. For those five, the value copied here never survives.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                        '認証デバイス(機能制限) 20120516
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice

                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        'パス5.5->パス5.0 20110816
                        With source.AuthMode.ServerSetting.FunctionLimit
                            '[プリント]
                            If .EnablePrint2 = "Off" Then
                                ' Inside this With block, the implicit object is the V55 source,
                                ' so the destination is written through its full path. Only the
                                ' exact string "Off" gives False; any other value, Nothing
                                ' included, gives True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            '[ネットワークプリント / Mac Print]
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            'コピー/FAX送信 20110830
                            If .EnableCopy2 = "Off" Then
                                ' Copy, scan and fax send follow the same rule: V55 "Off" disables
                                ' the function, and anything else enables it.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With 'ServerSetting()
            End With
            'ビン使用方法
            With .TrackMode
                ' The type is copied first, then UserSelect alone is replaced. It becomes
                ' OnWithUserAuthentication when IsNeedTrack is True and None when it is False, and
                ' every other type is kept unchanged.
                .TrackType = source.TrackMode.TrackType
                'パス5.5->パス5.0の時は不整合データの対応
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then 'ONでビン使用に対応する機種の時
                        .TrackType = "OnWithUserAuthentication"
                    Else       'ONでビン使用に対応する機種ではない時
                        .TrackType = "None"
                    End If
                End If
            End With

            'パブリックユーザー設定	
            With .PublicUserSetting
                ' The public user's identity, password, track and icon fields are copied verbatim.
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

                '累計プリント数(TotalPrint)
                With .TotalPrint
                    ' The print-count limits and their on flags are copied without any range
                    ' check, as are the colour-send flag below.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'モノクロプリント(BwPrint)
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'カラープリント(Colorprint)
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'カラー送信(ColorSend)
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '利用を許可する機能(FunctionLimit):Device and Serverに対応
                With .FunctionLimit
                    ' All limits for the public user come from PublicUserSetting.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    ' Unlike the server function limit above, the string-valued limits here are
                    ' copied unchanged rather than turned into booleans.
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    '認証デバイス(機能制限)
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice

                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                End With
            End With
        End With

        Return dest
    End Function


    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="source">変換元のUnityV55データオブジェクト</param>
    ''' <returns>変換後のUnityV54データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                        As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Each call creates a new V54 entry, so the result shares no object with the source;
        ' Index, Entry and the domain name keep their source values.
        Dim adt As New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With adt
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return adt
    End Function
End Class
End Namespace
