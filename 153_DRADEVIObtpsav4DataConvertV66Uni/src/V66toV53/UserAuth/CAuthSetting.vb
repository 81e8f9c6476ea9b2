' Converts the V66 user-authentication settings into the V53 shape. ConvertItem copies four parts
' in order: the common mode, the authentication mode with its server setting, the track mode and
' the public user setting. ConvertList copies one Active Directory domain entry for the server
' setting's domain list. A few values are rewritten rather than copied. "DeviceAndExtServer"
' becomes "Device", five server function-limit flags are derived from V66 strings, and
' "UserSelect" tracking is resolved using the IsNeedTrack argument supplied by the caller.
Imports _V53UserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports _V53UserAuthParam = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports _V66UserAuth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports _V66UserAuthParam = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter

Namespace V66toV53.UserAuth
    ''' <summary>
    ''' 認証設定
    ''' </summary>
    Public Class CAuthSetting
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' V66→V53
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="IsNeedTrack">IsNeedTrack</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As _V66UserAuth.CAuthSetting, _
                                            ByRef dest As _V53UserAuth.CAuthSetting, _
                                            ByVal IsNeedTrack As Boolean) As _V53UserAuth.CAuthSetting

            Dim i As Integer = 0
            ' dest is ByRef. Nothing is replaced by a new object that the caller also sees, and a
            ' supplied object is updated in place, so members not set here keep their values.
            If dest Is Nothing Then
                dest = New _V53UserAuth.CAuthSetting
            End If

            With dest
                '  A-2 認証設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'DeviceAndExtServerの場合にはDeviceにコンバートされるのでその対応
                With .AuthMode
                    ' For example, "DeviceAndExtServer" is written as "Device". "DeviceAndServer"
                    ' and every other value, including Nothing, pass through unchanged, so the
                    ' first branch and the Else give the same result.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' sourceServerSetting is the same object as source.AuthMode.ServerSetting, so
                    ' reads through either name see the same data.
                    Dim sourceServerSetting As _V66UserAuthParam.CServerSetting = source.AuthMode.ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = DirectCast(source.AuthMode.ServerSetting, _V66UserAuthParam.CServerSetting).ActiveDirectoryDomain

                        .NtlmDomain = sourceServerSetting.NtlmDomain
                        .NdsTree = sourceServerSetting.NdsTree
                        .NdsContext = sourceServerSetting.NdsContext
                        .AuthenticationWithPassword = sourceServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = sourceServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced with a new one, which drops any
                        ' entries a reused dest held. Each source entry is copied through
                        ' ConvertList in index order, so an empty source list yields an empty
                        ' list.
                        .ActiveDirectoryDomainInfoList = New _V53UserAuthParam.CActiveDirectoryDomainInfoList
                        For i = 0 To sourceServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(sourceServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            ' The print, scan, print-send, copy and fax-send flags set here are
                            ' overwritten below from the V66 string settings. Only the other seven
                            ' flags keep these copied values.
                            .IsEnablePrint = sourceServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = sourceServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = sourceServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = sourceServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = sourceServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = sourceServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = sourceServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = sourceServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = sourceServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = sourceServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = sourceServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = sourceServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' Inside this block the leading dot refers to the source, so each
                            ' write must name dest explicitly. Each V66 string maps to a boolean:
                            ' only the exact text "Off" gives False. Any other value, such as
                            ' "BlackOnly", an empty string or Nothing, gives True.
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
                'A-2 認証設定-トラック方式
                With .TrackMode
                    ' The V66 track type is copied first, and then only "UserSelect" is resolved.
                    ' It becomes "OnWithUserAuthentication" when IsNeedTrack is True and "None"
                    ' otherwise. Every other type, for example "None", stays as it was.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' A-3 (パブリックユーザー)
                With .PublicUserSetting
                    ' The public user fields below, including the password and the overwrite
                    ' password, are copied as they are, without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo

                    ' 　○ (パブリックユーザー)ユーザー種別
                    .UserType = source.PublicUserSetting.UserType
                    ' 　○ (パブリックユーザー)認証用メールアドレス
                    .Address = source.PublicUserSetting.Address
                    ' 　○ (パブリックユーザー) ユーザー名
                    .UserName = source.PublicUserSetting.UserName
                    ' 　○ (パブリックユーザー) 上書きパスワード
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' 　○ (パブリックユーザー)パスワード
                    .Password = source.PublicUserSetting.Password
                    ' 　○ (パブリックユーザー)トラック方式
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    ' 　○ (パブリックユーザー)トラックID
                    .TrackID = source.PublicUserSetting.TrackID
                    ' 　○ (パブリックユーザー)トラック名
                    .TrackName = source.PublicUserSetting.TrackName
                    ' 　○ (パブリックユーザー)アイコンID
                    .IconID = source.PublicUserSetting.IconID
                    ' 　○ (パブリックユーザー)印刷枚数制限
                    With .TotalPrint
                        ' Each print counter copies its limit and on/off flag as a pair. The
                        ' black-and-white and colour counters also carry their own print
                        ' permission.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' 　○ (パブリックユーザー)印刷枚数制限カラー
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' 　○ (パブリックユーザー)カラー送信権限
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' 　○ (パブリックユーザー)機能制限
                    With .FunctionLimit
                        ' For print, scan, print-send, copy and fax-send, the public user's limits
                        ' are taken from PublicUserSetting.FunctionLimit. The remaining flags also
                        ' come from PublicUserSetting. Changing that source changes what the public
                        ' user may do.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' These values are copied exactly as stored in V66. Unlike the server
                        ' function limits above, no "Off" string-to-boolean mapping is applied.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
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
        ''' Builds a new V53 entry from the three fields of one V66 domain entry; source must be
        ''' non-Nothing because its fields are read directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As _V66UserAuthParam.CActiveDirectoryDomainInfo) As _V53UserAuthParam.CActiveDirectoryDomainInfo
            Dim ret As New _V53UserAuthParam.CActiveDirectoryDomainInfo
            With ret
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return ret
        End Function


    End Class
End Namespace
