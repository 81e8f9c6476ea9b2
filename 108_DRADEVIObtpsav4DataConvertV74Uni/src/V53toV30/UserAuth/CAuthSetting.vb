' Converts a V53 authentication setting into the V30 form and returns the converted object. The
' result is written into a destination the caller supplies, or into one created here. ConvertItem
' works through the settings in a fixed order: common mode, auth mode with its server setting,
' track mode, then the public user setting. It calls ConvertList once per Active Directory domain
' entry to build the V30 domain list. Most values are copied unchanged. The exceptions are the
' auth type and server type renames, the track type chosen from IsNeedTrack, and the function
' limit flags, which are copied and then overwritten from the source's string limits, so the
' string values win.
Namespace V53toV30.UserAuth
    ''' <summary>
    ''' 認証設定クラス
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Version53の認証設定クラスをVersion30の認証設定クラスに変換します
        ''' </summary>
        ''' <param name="source">認証設定</param>
        ''' <param name="dest">認証設定</param>
        ''' <returns>認証設定</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            'パラメータのチェック
            If dest Is Nothing Then
                ' dest is ByRef, so when the caller passes Nothing the new object is written back
                ' to the caller's variable as well as returned. source gets no such check and must
                ' not be Nothing, because every step below reads from it.
                dest = New v3.DataObjectV30.Device.UserAuth.CAuthSetting
            End If

            ' Values go into the sub-objects dest already holds, so even a freshly constructed V30
            ' object must provide CommonMode, AuthMode, TrackMode and PublicUserSetting. Only the
            ' domain list below is replaced by a new object.
            With dest
                '認証動作設定
                With .CommonMode
                    ' Common mode values pass through without conversion.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証使用タイプ設定
                With .AuthMode
                    ' A source of "DeviceAndServer" is replaced by whatever the source's
                    ' DefaultAuthType holds, and "DeviceAndExtServer" becomes "Device". Any other
                    ' value, Nothing included, is copied as is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then '未サポート値
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' List, assigned-user, public-user and box-admin settings are copied without
                    ' conversion.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '認証使用タイプに応じて設定値が異なるため注意
                    '認証サーバー設定
                    With .ServerSetting
                        ' Only "NdsOverTcpIp" is renamed, to "Nds"; every other server type string
                        ' reaches V30 verbatim.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        ' Domain, NTLM and NDS values are copied whatever the server type, so
                        ' fields the chosen type does not use are carried across too.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        'V5.7 パスワード付き認証機能対応：START
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V30 list is always a new instance, so entries dest already had are
                        ' dropped rather than merged. The source list must not be Nothing because
                        ' its Count is read directly.
                        .ActiveDirectoryDomainInfoList = New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Indexes run 0 To Count - 1, which keeps source order. A Count of 0 gives
                        ' the empty range 0 To -1 and an empty V30 list; three source entries give
                        ' three converted entries in the same order.
                        For ii As Int32 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ii)))
                        Next
                        'V5.7 パスワード付き認証機能対応：END

                        'v5.0新規利用者登録機能、機能制限対応 START
                        '認証機能設定機能制限設定に新ログインサービスのデータを変換
                        With .FunctionLimit
                            ' These boolean copies are provisional. Print, PrintSend, Copy, Scan
                            ' and FaxSend are overwritten by the string checks below, so only
                            ' IsEnableBox keeps the copied value.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            ' Inside this With the implicit object is the source limit, so each
                            ' destination flag has to be reached through the full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Each string limit maps to a flag by one rule: exactly "Off"
                                ' gives False, and anything else, such as "All", "BlackOnly" or
                                ' Nothing, gives True. For example, EnablePrint2 "BlackOnly" makes
                                ' IsEnablePrint True even when the copied boolean was False.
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

                                ' Scan and fax send follow the same rule, independent of the print
                                ' results above.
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
                        'v5.0新規利用者登録機能、機能制限対応 END
                    End With
                End With

                '集計管理キー設定
                With .TrackMode
                    ' TrackType is copied first because the test below reads it back from dest.
                    ' "UserSelect" is then resolved by IsNeedTrack: True gives
                    ' "OnWithUserAuthentication" and False gives "None". Every other value stays
                    ' as copied.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication" '連動認証
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'Public設定の認証機能設定は連動Boxしかないため
                '利用者権限毎の機能使用制限は固定値となる。変換時設定すること
                '認証機能設定 パブリックユーザ設定設定
                With .PublicUserSetting
                    ' Identity, password and track fields of the public user are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' The limits copied here are final. The IsPrint and IsSend values copied in
                    ' this group, however, are overwritten at the end of the method from the
                    ' source's string limits.
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
                    .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    '機能使用制限設定
                    With .FunctionLimit
                        ' As with the server setting, only IsEnableBox keeps its copied value; the
                        ' other five flags are recomputed below.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '本体機能制限設定を固定値でセット
                        With source.PublicUserSetting.FunctionLimit
                            ' Same rule as the server function limit: only an exact "Off" turns a
                            ' flag off.
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Print permission is derived from print, print send and copy
                            ' together. Any "All" enables colour and mono; otherwise any
                            ' "BlackOnly" enables mono only. For example, EnablePrint2 "Off",
                            ' EnablePrintSend2 "BlackOnly" and EnableCopy2 "All" match the first
                            ' test on copy and give True for both.
                            If _
                                .EnablePrint2 = "All" _
                                OrElse .EnablePrintSend2 = "All" _
                                OrElse .EnableCopy2 = "All" _
                            Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf _
                                .EnablePrint2 = "BlackOnly" _
                                OrElse .EnablePrintSend2 = "BlackOnly" _
                                OrElse .EnableCopy2 = "BlackOnly" _
                            Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' Reached when none of the three is "All" or "BlackOnly", for
                                ' example all "Off" or all Nothing. Any other non-"Off" value
                                ' leaves the matching IsEnable flag True above while both print
                                ' flags end False here.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour send is off only when scan and fax send are both exactly
                            ' "Off". A single other value turns it on, for example EnableScan2
                            ' "BlackOnly" with fax "Off".
                            If _
                                .EnableScan2 = "Off" _
                                AndAlso .EnableFaxSend2 = "Off" _
                            Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With
                    End With
                End With
            End With

            ' The returned reference is the same object now held in the caller's dest variable.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V30 domain entry from one V53 entry by copying Index, Entry and
        ''' ActiveDirectoryDomain, and never returns Nothing. The caller's loop adds the result
        ''' directly, and the source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class
End Namespace
