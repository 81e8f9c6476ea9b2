' Converts a V54 user-authentication setting into V611 form, section by section: common mode,
' authentication mode with its server settings, track mode and the public user. Most values copy
' across unchanged, but three are rewritten. A "DeviceAndServer" auth type becomes the source's
' default auth type. Five server function limits are taken from their "2" string fields. A
' "UserSelect" track type is resolved by the caller's IsNeedTrack flag. ConvertList converts a
' single Active Directory domain entry and is called once per entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth

Namespace V54toV611.UserAuth
    ''' <summary>
    ''' CAuthSetting クラスコンバーター
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSetting　コンバート処理
        ''' </summary>
        ''' <param name="source">コンバート元オブジェクト</param>
        ''' <param name="dest">コンバート先オブジェクト nothing でも可</param>
        ''' <param name="IsNeedTrack">コンバート先のトラックが必要な場合True, 不要な場合False</param>
        ''' <returns>コンバート先オブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting, _
                                                     ByVal IsNeedTrack As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting
            Dim counter As Integer = 0

            ' Whether dest is supplied or created here, the nested With blocks write into existing
            ' sub-objects. CommonMode, AuthMode, ServerSetting, both FunctionLimit objects,
            ' TrackMode and PublicUserSetting with its limit groups must therefore already exist.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.CAuthSetting()
            End If

            With dest

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With


                ' Every section reads only the source, so the order in which AuthMode, TrackMode
                ' and PublicUserSetting are converted does not change the result.
                With .AuthMode
                    'デフォルト認証を設定
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' Server type, domains, NDS tree and context, and the password flag copy
                    ' across unchanged. Only the domain list and the function limits below need
                    ' extra handling.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The V611 domain list is always replaced with a new one, so entries
                        ' already in a supplied dest are dropped. The source list must not be
                        ' Nothing, and its entries keep their order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For counter = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(counter)))
                        Next

                        ' The booleans for print, scan, print-send, copy and fax-send copied here
                        ' are overwritten just below from their "2" string fields. Box,
                        ' scan-to-USB, manual address input, auth device, mobile print, USB read
                        ' and web browser keep the copied value.
                        With .FunctionLimit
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

                            ' This With block targets the source, so each write spells out the
                            ' full dest path. Only the exact text "Off" disables a function; "On",
                            ' any other text, or Nothing (compared as an empty string) enables it.
                            ' For example, a source with IsEnablePrint True and EnablePrint2 "Off"
                            ' ends with IsEnablePrint False.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    'Onと不定値の場合は特に政策なし
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    'Onと不定値の場合は特に政策なし
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    'Onと不定値の場合は特に政策なし
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    'Onと不定値の場合は特に政策なし
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    'Onと不定値の場合は特に政策なし
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With
                End With

                ' Track types other than "UserSelect" are copied unchanged. In this program
                ' IsNeedTrack comes from the bulk user-select application option read by
                ' CConvertDevice.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            '必要なら追加機種の初期値に設定された後にコンバートに入る
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            '追加機種より低機能な機種なら"None"に設定
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' The public user's values, including its password and track fields, are copied as
                ' stored. Unlike the server settings, its function limits are copied directly with
                ' no "Off" mapping.
                With .PublicUserSetting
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
                    End With
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V611 domain entry carrying the same index, entry value and domain.
        ''' ConvertItem calls it once for each source element while filling the server settings.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim response As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With response
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return response
        End Function
    End Class
End Namespace
