' Converts a V612 authentication setting into a V34 one. ConvertItem copies the common-mode,
' auth-mode, track-mode and public-user sections into the sub-objects the destination already
' holds. It calls ConvertList once for each Active Directory domain entry to build a new domain
' list. Along the way it rewrites three things: the two combined device-and-server auth types, a
' user-selected track type (resolved with IsNeedTrack), and five function-limit booleans plus the
' public user's print and send permissions, which are recomputed from the V612 string fields
' ending in 2. No source member is checked for Nothing.
Namespace V612toV34.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' V612のAuthSettingをV34のAuthSettingに変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) _
                        As DataObjectV34.Device.UserAuth.CAuthSetting


        ' アクティブディレクトリソーサのインデックス作成で使用する
        Dim index As Integer = 0

        ' Passing Nothing, as CConvertDevice does, gets a fresh setting that also goes back
        ' through ByRef; an existing dest keeps any field not written below.
        If (dest Is Nothing) Then
            dest = New DataObjectV34.Device.UserAuth.CAuthSetting()
        End If

        '--------------------------------------------------------------------
        ' 認証設定 認証設定(CommonMode)
        '--------------------------------------------------------------------
        '認証制限時の動作 
        'ジョブ認証ON 
        'スキャン認証時にプルスキャンを許可する
        'プリント認証時にプリントを許可する
        With dest.CommonMode
            ' Only these three common-mode values are copied, into the CommonMode object dest
            ' already holds.
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        '--------------------------------------------------------------------
        ' 認証設定 認証設定(AuthMode)
        '--------------------------------------------------------------------
        '本体認証方式 
        ' 簡易登録を使用する 
        ' 認証(相手先) 
        ' 認証(サーバー種別) 
        ' 認証(active directoryドメイン) 
        ' 認証(Ntlmドメイン) 
        ' 認証(ndsツリー) 
        ' 認証(ndsコンテキスト) 
        ' サーバー認証で、パスワードの設定を行う
        ' active directoryドメイン(サーバーの複数設定を有効にした場合に追加可能) 
        ' エントリー 
        ' active directoryドメイン 
        ' 機能制限使用時の設定
        ' プリント制限 
        ' スキャン制限 
        ' プリント&PC送信制限 
        ' コピー制限 
        ' FAX送信制限 
        ' ボックス(プリント)制限 
        ' ボックス(PC送信)制限 
        ' ボックス(SMB送信)制限 
        ' ボックス(FTP送信)制限 
        ' ボックス(WebDAV送信)制限 
        ' ボックス(SMB受信)制限 
        ' ボックス(DPWS受信)制限 
        ' ボックス(WebDAV受信)制限 
        ' USBへのスキャン制限 

        With dest.AuthMode
            ' 認証方式が機器&サーバーの場合はデフォルト認証方式に、
            ' 機器&外部サーバーの場合は機器認証に変換する。
            ' V612 → V34への変換はアプリケーション固有の処理となり、
            ' 機器&サーバーはV612以前の機種のための対応であり、
            ' サービスマン操作で複数ドメイン等を設定するためのものとなる。
            If source.AuthMode.AuthType = "DeviceAndServer" Then
                ' Example: a source AuthType of "DeviceAndServer" takes the source's
                ' DefaultAuthType instead, "DeviceAndExtServer" becomes "Device", and any other
                ' string passes through unchanged.
                .AuthType = source.AuthMode.DefaultAuthType
            ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                .AuthType = "Device"
            Else
                .AuthType = source.AuthMode.AuthType
            End If
            .IsListOn = source.AuthMode.IsListOn
            .AssignedAuthUser = source.AuthMode.AssignedAuthUser
            .IsPublicUser = source.AuthMode.IsPublicUser
            .IsBoxAdmin = source.AuthMode.IsBoxAdmin

            With .ServerSetting
                ' Server type, domain, NDS and password-authentication values are copied
                ' unchanged.
                .ServerType = source.AuthMode.ServerSetting.ServerType
                .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                .NdsTree = source.AuthMode.ServerSetting.NdsTree
                .NdsContext = source.AuthMode.ServerSetting.NdsContext
                .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                '複数ドメイン情報リストのコレクションの処理に対応
                .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                ' Entries are appended in source order; a source list with 0 entries gives an
                ' empty list, while a Nothing source list fails on Count.
                For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                Next
                '<機能制限の有効/無効>
                With .FunctionLimit
                    ' The print, scan, print-send, copy and fax-send values set here are replaced
                    ' below by values derived from the matching string fields, so only the box,
                    ' scan-to-USB and manual-address flags come straight from the V612 booleans.
                    .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                    ' Inside this block the With target is the source, which is why the
                    ' destination is written through its full path.
                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Only the exact string "Off" disables a function; any other value, such
                        ' as "All" or "BlackOnly", enables it. The same rule repeats for the next
                        ' four functions.
                        If (.EnablePrint2 = "Off") Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If (.EnablePrintSend2 = "Off") Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If (.EnableCopy2 = "Off") Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If (.EnableScan2 = "Off") Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If (.EnableFaxSend2 = "Off") Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                    End With
                End With
            End With
        End With

        '--------------------------------------------------------------------
        ' 認証設定 認証設定(TrackMode)
        '--------------------------------------------------------------------
        'トラック方式 
        With dest.TrackMode
            ' Example: with TrackType "UserSelect", IsNeedTrack True gives
            ' "OnWithUserAuthentication" and False gives "None"; any other track type is kept as
            ' copied.
            .TrackType = source.TrackMode.TrackType
            ' トラックタイプがユーザー選択の場合
            ' BulkFunctionConvertUserSelect=ONの場合認証機能はトラック識別情報を付加する
            ' BulkFunctionConvertUserSelect=OFFの場合認証機能はトラック識別情報を付加しない
            If .TrackType = "UserSelect" Then
                If IsNeedTrack Then
                    .TrackType = "OnWithUserAuthentication"
                Else
                    .TrackType = "None"
                End If
            End If
        End With

        '--------------------------------------------------------------------
        ' 認証設定 認証設定(PublicUserSetting)
        '--------------------------------------------------------------------
        '公用ユーザー設定 
        ' ユーザー種別 
        ' 認証ID 
        ' アドレス 
        ' ユーザー名 
        ' 上書きを行う 
        ' パスワード 
        ' トラック識別情報付加
        ' トラックID 
        ' トラック名 
        ' アイコン種類 
        '印刷枚数制限 Total制限 
        '印刷枚数制限 Total値 
        '印刷枚数制限 Bw印刷許可 
        '印刷枚数制限 Bw制限 
        '印刷枚数制限 Bw値 
        '印刷枚数制限 Color印刷許可 
        '印刷枚数制限 Color制限 
        '印刷枚数制限 Color値 
        ' Color送信許可 
        ' 公用ユーザー使用時の設定
        ' 有効期間 
        ' 機能制限使用時の設定
        ' 機能制限使用時の設定 プリント制限 
        ' 機能制限使用時の設定 スキャン制限 
        ' 機能制限使用時の設定 プリント&PC送信制限 
        ' 機能制限使用時の設定 コピー制限 
        ' 機能制限使用時の設定 FAX送信制限 
        ' 機能制限使用時の設定 ボックス(プリント)制限 
        ' 機能制限使用時の設定 ボックス(PC送信)制限 
        ' 機能制限使用時の設定 ボックス(SMB送信)制限 
        ' 機能制限使用時の設定 ボックス(FTP送信)制限 
        ' 機能制限使用時の設定 ボックス(WebDAV送信)制限 
        ' 機能制限使用時の設定 ボックス(SMB受信)制限 
        ' 機能制限使用時の設定 ボックス(DPWS受信)制限 
        ' 機能制限使用時の設定 ボックス(WebDAV受信)制限 
        ' 機能制限使用時の設定 USBへのスキャン制限 

        With dest.PublicUserSetting
            ' Public-user identity, credential, track and icon fields are copied unchanged.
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
            'Total
            With .TotalPrint
                .Limit = source.PublicUserSetting.TotalPrint.Limit
                .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
            End With
            'Bw
            With .BwPrint
                .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                ' IsPrint here and in ColorPrint below, and ColorSend.IsSend, are recomputed from
                ' the string fields at the end of this method, so these copied values do not
                ' survive.
                .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                .Limit = source.PublicUserSetting.BwPrint.Limit
            End With
            'Color
            With .ColorPrint
                .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                .Limit = source.PublicUserSetting.ColorPrint.Limit
            End With
            'ColorSend
            With .ColorSend
                .IsSend = source.PublicUserSetting.ColorSend.IsSend
            End With

            With .FunctionLimit
                ' As with the server function limits, five of these flags are recomputed below
                ' from the strings ending in 2; the box, manual-address and scan-to-USB flags keep
                ' the copied values.
                .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                With source.PublicUserSetting.FunctionLimit
                    ' Any value but "Off" turns the function on, the same rule used for the server
                    ' limits.
                    If (.EnablePrint2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End If

                    If (.EnablePrintSend2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                    End If

                    If (.EnableCopy2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End If

                    If (.EnableScan2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End If

                    If (.EnableFaxSend2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End If

                    ' Print permission follows the most permissive of the print, print-send and
                    ' copy strings. One "All" allows both colour and black-and-white; failing
                    ' that, one "BlackOnly" allows black-and-white only; otherwise both are off.
                    ' Example: EnablePrint2 "BlackOnly" with EnableCopy2 "All" gives both True,
                    ' and all three "Off" gives both False.
                    If (.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is allowed unless scan and fax send are both "Off". Example:
                    ' EnableScan2 "Off" with EnableFaxSend2 "All" still gives IsSend True.
                    If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                End With

            End With

        End With

        ' Returns the same instance left in the caller's dest.
        Return dest

    End Function

    ''' <summary>
    ''' V612のアクティブディレクトリソーサのインデックス作成(複数ドメイン情報リストコレクション作成)で使用する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>V34のActiveDirectoryDomainInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' A new V34 entry is built on each call, carrying only Index, Entry and
        ' ActiveDirectoryDomain; the source entry must not be Nothing.
        Dim dest As New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '複数ドメイン情報リストのコレクションの処理に対応
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function
End Class
End Namespace
