' Converts V611 user authentication settings into the V30 form. ConvertItem copies the common,
' authentication, server, track and public user settings field by field. It also resolves values
' that are mapped rather than copied: the combined authentication types, the "UserSelect" track
' type, and the string-valued function limits, which override the Boolean flags copied just before
' them. ConvertList converts one Active Directory domain entry, and ConvertItem calls it for each
' item of the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common


Imports SrcDO = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DestDO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DestParam = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V611toV30.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef: Nothing becomes a new object that both the caller's variable and the return
    ''' value refer to. Otherwise dest is filled in place. Its nested objects are written into
    ''' without being created, so they must already exist; these are CommonMode, AuthMode,
    ''' ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and the limit objects.
    ''' IsNeedTrack matters only when the source track type is "UserSelect".
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcDO.CAuthSetting, ByRef dest As DestDO.CAuthSetting, ByVal IsNeedTrack As Boolean) As DestDO.CAuthSetting

        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DestDO.CAuthSetting
        End If
        With dest
            ' 基本設定情報
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' ユーザー認証／部門管理を使用する

            ' ユーザー認証設定
            With .AuthMode

                ' 認証方式 2010,03,02
                'sourceのAuthTypeが"DeviceAndServer"の場合、deviceにdefaultAuthTypeの値を設定する
                'sourceのAuthTypeが"DeviceAnExtServer"の場合、deviceを設定して下さい
                If source.AuthMode.AuthType = "DeviceAndServer" Then

                    ' Whatever DefaultAuthType holds replaces "DeviceAndServer", and
                    ' "DeviceAndExtServer" becomes "Device". Any other AuthType is copied
                    ' unchanged.
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then   '2010.05.18
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                ' Only AuthType is mapped; these list, assigned-user, public-user and box-admin
                ' settings are copied as they are.
                .IsListOn = source.AuthMode.IsListOn                ' 登録利用者リストから選択
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser    ' 認証対象とする利用者設定 (利用者認証：LOCAL/NDS/DOMAIN)
                .IsPublicUser = source.AuthMode.IsPublicUser          ' パブリックユーザーを許可
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin             ' ボックス管理者を許可

                ' サーバー 設定
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType        ' サーバー種別 (LOCAL/NDS/DOMAIN)
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain   ' Active Directory のドメイン名
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain       ' NTLM v2 認証のドメイン名
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree          ' NDS のツリー名
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext       ' NDS のコンテキスト名
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword  ' ユーザー名,パスワードで認証する
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain ' Active Directory のドメイン名
                    ' The destination list is replaced with a new one. ConvertList fills it with
                    ' one new entry per source item, in source order, and the source list must be
                    ' non-Nothing.
                    .ActiveDirectoryDomainInfoList = New DestParam.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    ' 機能使用可否
                    With .FunctionLimit
                        ' Five of these six copies are overwritten by the string-based block
                        ' below. IsEnableBox has no string counterpart, so it is the only one
                        ' whose copied value stays.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint              ' 印刷
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan                ' スキャン
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend     ' 送信-プリント
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy               ' コピー
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend         ' 送信-FAX
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox                 ' ボックス

                        ' PT-13-080 ADD BEGIN
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' 印刷
                            If .EnablePrint2 = "Off" Then
                                ' Inside this With block the implicit target is the source limit,
                                ' so the destination is named in full. "Off" gives False. Any
                                ' other value gives True, including an empty or Nothing string,
                                ' which VB compares as "". For example, EnablePrint2 = "BlackOnly"
                                ' sets IsEnablePrint to True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            ' 送信-プリント          
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            ' コピー
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            ' スキャン
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            ' 送信-FAX
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
            End With

            ' 部門管理 設定
            With .TrackMode
                .TrackType = source.TrackMode.TrackType     ' 使用する設定
                ' IsNeedTrack resolves "UserSelect": True gives "OnWithUserAuthentication" and
                ' False gives "None". Every other track type is copied unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' パブリックユーザー設定
            With .PublicUserSetting
                ' The identity, track assignment and already encrypted password are copied
                ' unchanged; the password is not checked or re-encrypted here.
                .AuthNo = source.PublicUserSetting.AuthNo              ' 利用者番号
                .UserType = source.PublicUserSetting.UserType           ' 利用者種別
                .Address = source.PublicUserSetting.Address             ' 電子メールアドレス
                .UserName = source.PublicUserSetting.UserName            ' 利用者名称
                .OverWritePassword = source.PublicUserSetting.OverWritePassword  ' パスワードを上書き
                .Password = source.PublicUserSetting.Password            ' パスワード（暗号化済み）
                .TargetTrackType = source.PublicUserSetting.TargetTrackType    ' 部門管理 対象設定
                .TrackID = source.PublicUserSetting.TrackID             ' 部門ID
                .TrackName = source.PublicUserSetting.TrackName           ' 部門名

                ' トータルプリント制限
                With .TotalPrint
                    ' The string limits below do not touch TotalPrint, so these copied values are
                    ' final.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit               ' カラー、モノクロの合計
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn            ' トータルプリント制限の有効／無効設定
                End With

                ' モノクロプリント制限
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn             ' モノクロプリント制限の有効無効設定
                    ' The BwPrint.IsPrint and ColorPrint.IsPrint copied here, and
                    ' ColorSend.IsSend, are recomputed further down from the string limits, so
                    ' these copies do not survive. IsLimitOn and Limit do survive.
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint              ' モノクロプリント許可
                    .Limit = source.PublicUserSetting.BwPrint.Limit                ' モノクロプリント制限
                End With

                ' カラープリント制限
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn           ' カラープリント制限の有効無効設定
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint            ' カラープリント制限
                    .Limit = source.PublicUserSetting.ColorPrint.Limit              ' カラープリント制限
                End With

                ' カラー送信制限
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend     ' カラー送信許可
                End With

                ' 機能使用可否
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint            ' 印刷
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan             ' スキャン
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend      ' 送信-プリント
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy            ' コピー
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend        ' 送信-FAX
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox               ' ボックス

                    ' PT-13-080 ADD BEGIN
                    With source.PublicUserSetting.FunctionLimit
                        ' 印刷
                        If .EnablePrint2 = "Off" Then
                            ' This applies the same "Off"-to-False rule as the server function
                            ' limits, now to the public user. IsEnableBox again keeps its copied
                            ' value.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        ' 送信-プリント
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        ' コピー
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        ' スキャン
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If

                        ' 送信-FAX
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' カラー/モノクロプリント、送信-カラー
                        If ((.EnablePrint2 = "All") OrElse _
                            (.EnablePrintSend2 = "All") OrElse _
                            (.EnableCopy2 = "All")) Then

                            ' "All" in any of print, print-send or copy allows both colour and
                            ' black-and-white printing, and it takes precedence over "BlackOnly".
                            ' For example, EnablePrint2 = "BlackOnly" with EnableCopy2 = "All"
                            ' makes both True. Failing that, any "BlackOnly" allows
                            ' black-and-white only, and every other combination disallows both.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf ((.EnablePrint2 = "BlackOnly") OrElse _
                                (.EnablePrintSend2 = "BlackOnly") OrElse _
                                (.EnableCopy2 = "BlackOnly")) Then

                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour sending is denied only when scan and fax send are both "Off". A
                        ' non-"Off" value in either one allows it: EnableScan2 = "Off" with
                        ' EnableFaxSend2 = "All" gives True.
                        If ((.EnableScan2 = "Off") AndAlso _
                             (.EnableFaxSend2 = "Off")) Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                    ' PT-13-080 ADD END
                End With

            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Creates a new V30 domain entry on each call and copies its three fields; source must be
    ''' non-Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As SrcParam.CActiveDirectoryDomainInfo) As DestParam.CActiveDirectoryDomainInfo
        Dim dest As New DestParam.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

End Class
End Namespace
