' Converts the V72 user-authentication setting into the V65 form. ConvertItem fills or creates the
' destination and walks its parts in a fixed order: common mode, auth mode with server settings
' and function limits, track mode, then the public user. Most fields are copied one to one. The
' steps that change values are the external-server auth type, the string-based function limits
' that override the copied booleans, and the UserSelect track type, which IsNeedTrack resolves.
' ConvertList turns each Active Directory domain entry into a new V65 entry.
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V72toV65.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定のコピー処理   
        ''' </summary>
        ''' <param name="source">V72の認証設定</param>
        ''' <param name="dest">V65の認証設定</param>
        ''' <returns>指定された型に変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V72.Device.UserAuth.CAuthSetting, ByRef dest As V65.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As V65.Device.UserAuth.CAuthSetting
            Dim count As Integer = 0

            'デスティネーションnullチェック
            If dest Is Nothing Then
                dest = New V65.Device.UserAuth.CAuthSetting
            End If

            '歴代マージ
            With dest

                '認証動作設定
                With .CommonMode
                    ' Common mode carries the limit action and the two no-authentication switches,
                    ' for print and for pull scan.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証モード設定
                With .AuthMode
                    '内蔵CE対応
                    '外部サーバー認証機能をV65の場合デバイスへ落とし込む
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    '内蔵CE対応
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser

                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'サーバー設定
                    With .ServerSetting
                        ' Server type and directory names are copied verbatim, as are the
                        ' password-entry and default-domain settings that follow.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        'パスワード後入力
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '50Aでの変更
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ドメイン設定情報リスト
                        .ActiveDirectoryDomainInfoList = New V65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list on dest is replaced with a new list rather than merged.
                        ' Entries are appended in source order, so source index count maps to the
                        ' same position in dest.
                        For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                        Next

                        '50Aでの変更
                        With .FunctionLimit
                            ' These booleans are copied first, but five of them (print,
                            ' print-send, copy, scan and fax-send) are overwritten just below from
                            ' the V72 string fields. The values copied here for those five never
                            ' survive.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' Inside this With the leading dot refers to the source limits, so
                            ' dest has to be named in full. Each *2 string maps to a boolean: only
                            ' "Off" gives False and any other value gives True. For example,
                            ' EnablePrint2 = "BlackOnly" sets IsEnablePrint to True. A Nothing
                            ' value also gives True, because VB's = compares Nothing as an empty
                            ' string.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If .EnableCopy2 = "Off" Then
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

                    End With
                End With

                '集計モード
                With .TrackMode
                    ' The source track type is copied first and then tested on dest, so only
                    ' "UserSelect" is rewritten and every other type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    '内蔵CE対応
                    'UserSelectの場合は一括変換で利用者設定対応でないとFuncVerエラー
                    '一括での変換時は、主に一括のAppOption設定を行うユーザ向け
                    'コンバートオプションでは設定が行われるので、内蔵CEで古い機器を新しい機器として動かして
                    'いるユーザでは一括対応なしならNoneを利用してくれるとのこと。
                    If .TrackType = "UserSelect" Then
                        ' IsNeedTrack True gives "OnWithUserAuthentication" and False gives
                        ' "None". CConvertDevice supplies it from the bulk user-select option.
                        If IsNeedTrack Then
                            'UserSelectの場合は一括での変換時0、除外時2固定とする
                            '変換後はトラックの設定はおんで集計止めないタイプにしてもらう
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            'UserSelectの場合は一括での変換時0、除外時2固定とする
                            '変換後はトラックの設定はなしの設定にしてもらう
                            .TrackType = "None"
                        End If
                    End If

                End With

                'パブリックユーザ
                With .PublicUserSetting
                    ' Public user identity, credentials and track assignment are copied unchanged,
                    ' including the password and its overwrite flag.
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

                    ' Print limits keep their limit value and on/off flag, and colour send carries
                    ' only IsSend.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ''機能制限
                    With .FunctionLimit
                        ' Unlike the server-setting limits above, the public user's Enable values
                        ' are assigned directly, with no mapping from "Off" to a boolean.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        '50での追加
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' アクティブディレクトリリストをリスト分回す
        ''' </summary>
        ''' <param name="source">ソースアクティブディレクトリドメイン情報</param>
        ''' <returns>デストアクティブディレクトリドメイン情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a fresh V65 entry carrying only Index, Entry and ActiveDirectoryDomain.
            ' source must be non-null, since its members are read directly.
            Return New V65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {
                .Index = source.Index,
                .Entry = source.Entry,
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            }

        End Function

    End Class

End Namespace
