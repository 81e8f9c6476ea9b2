' Converts user authentication settings from v66 to v612. ConvertItem fills dest, creating it when
' Nothing, section by section: common mode, auth mode with its server setting and Active Directory
' domain list, track mode, and public user setting. Most fields are copied unchanged. The auth
' type, five server function limits and the track type are rewritten by the rules commented below.
' ConvertList converts a single Active Directory domain entry and is called once per entry from
' ConvertItem. IsNeedTrack comes from the caller and affects only the track type.
Imports v66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports v612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V66toV612.UserAuth
Public Class CAuthSetting

#Region "ユーザー認証設定"

    Public Shared Function ConvertItem(ByVal source As v66.Device.UserAuth.CAuthSetting, ByRef dest As v612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v612.Device.UserAuth.CAuthSetting

        ' dest is ByRef, so a newly created object is also seen by the caller, and the same object
        ' is returned.
        If dest Is Nothing Then dest = New v612.Device.UserAuth.CAuthSetting

        Dim j As System.Int32 = 0

        With dest

            'ユーザー認証設定 動作モード

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'ユーザー認証設定 認証モード
            With .AuthMode

                'BHC の Device And Server 設定を比較して対応
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' A source type of DeviceAndServer is replaced with whatever the source's
                    ' DefaultAuthType holds, so v612 receives a single type. Every other value,
                    ' including an empty one, is copied as is.
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ユーザー認証設定 サーバ認証設定
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    'ユーザー認証設定 サーバー認証設定 Active Directoryドメイン情報リスト
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces any list already in dest, so converting into a reused
                    ' dest never keeps old entries. Entries are added in source order with one
                    ' ConvertList call each, and an empty source list leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New v612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For j = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j)))
                    Next

                    'ユーザー認証設定 サーバー認証設定 機能制限設定
                    With .FunctionLimit
                        ' These Boolean flags are copied first. Five of them (print, print-send,
                        ' copy, scan and fax-send) are then overwritten by the string rules below,
                        ' so that block must stay after this one or these plain copies would win.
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

                        ' ver.6.6までとver.6.12からの仕様違い（Off以外はONとする）
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the value Off disables the function; any other value, including
                            ' an empty string or Nothing, enables it. For example, EnableCopy2 =
                            ' "On" sets IsEnableCopy to True even when the source IsEnableCopy was
                            ' False.
                            If .EnablePrint2 = "Off" Then
                                ' dest is named explicitly because the enclosing With refers to
                                ' the source FunctionLimit, not the destination.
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

            'ユーザー認証設定 トラックモード
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' The source track type is copied first and then UserSelect is resolved: it
                ' becomes OnWithUserAuthentication when IsNeedTrack is True and None when it is
                ' False. Any other type stays as copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'ユーザー認証設定 一般ユーザー設定
            With .PublicUserSetting
                ' The public user section is a plain field-by-field copy, with the password and
                ' track fields included.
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

                ' Each print group carries its limit and limit switch across as is; BwPrint and
                ' ColorPrint also carry IsPrint.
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

                With .FunctionLimit
                    ' Unlike the server function limits above, these values are assigned straight
                    ' across, and no Off rule is applied to them.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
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
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Returns a new v612 domain entry with Index, Entry and ActiveDirectoryDomain copied. The
    ''' caller invokes it once per element, so each entry keeps its source Index in the result list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim Item As New v612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With Item
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return Item

    End Function

#End Region

End Class
End Namespace
