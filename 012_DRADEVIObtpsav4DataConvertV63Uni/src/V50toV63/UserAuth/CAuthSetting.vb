' Converts V50 user-authentication settings into V63 ones. ConvertItem fills a V63 setting,
' creating it when Nothing, group by group: common mode, authentication mode with its server
' settings and domain list, tracking mode, and the public user. It calls ConvertList once per
' Active Directory domain entry. Most values are copied unchanged. The exceptions are a
' server-type rename and the public user's "2" function limits, which are derived from the V50
' on/off flags combined with the color-print, black-and-white-print and color-send permissions.
Namespace V50toV63.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' データオブジェクトをすべてコンバートします。
        ''' </summary>
        ''' <param name="source">旧データオブジェクト</param>
        ''' <param name="dest">新データオブジェクト</param>
        ''' <returns>新データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting) As DataObjectV63.Device.UserAuth.CAuthSetting

            ' dest is ByRef: passing Nothing, as the device converter does, yields a new object
            ' that is also stored back into the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.CAuthSetting
            End If

            ' Nested groups such as CommonMode, AuthMode, ServerSetting, TrackMode and
            ' PublicUserSetting are written into, not replaced, so they must already exist on
            ' dest. Every source group is likewise read without Nothing checks.
            With dest

                '共通モード設定(no認証印刷 ・ no認証Pull型スキャン受信)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証モード設定
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' This is the only renamed value: V50 "NdsOverTcpIp" becomes V63 "Nds",
                        ' and any other server-type string is copied exactly as it is.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always rebuilt, and existing entries on dest are
                        ' discarded. Each source entry becomes a new one through ConvertList,
                        ' keeping order and count, so two V50 domains give V63 entries 0 and 1. An
                        ' empty source leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next


                        '機能制限制御有効/無効
                        With .FunctionLimit
                            ' Server-side function limits, including the "2" values, are copied
                            ' verbatim. Unlike the public-user block below, nothing here is
                            ' derived from other flags.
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

                            '機能制限2
                            .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                            .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                            .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                            .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                            .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2

                            .EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload
                            .EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload

                        End With
                    End With
                End With

                '部門管理モード設定
                With .TrackMode
                    ' Only the track type is carried over for the tracking mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'パブリックユーザー設定
                With .PublicUserSetting
                    ' Public-user identity, password and tracking values are copied as they are,
                    ' with no validation or re-encoding.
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

                    'トータルプリント
                    With .TotalPrint
                        ' Limits are copied unchanged together with their on flags, so a total
                        ' print limit of 500 with IsLimitOn True stays 500 and True.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BW印刷
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信許可
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint

                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        '機能制限2
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                        ' イニシャルを設定
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            ' 印刷
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                ' EnablePrint2 is derived, not copied. With print enabled, allowed
                                ' color printing gives "All", and otherwise allowed
                                ' black-and-white printing gives "BlackOnly". If neither is
                                ' allowed, no branch assigns it and dest keeps its previous value.
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' When print is disabled the value is "Off", whatever the color and
                            ' black-and-white flags say.
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-then-send follows the print rule: IsEnablePrintSend True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            ' プリント→送信
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan uses the color-send permission instead of the print flags and has
                        ' no unassigned case. An enabled scan is "All" when color sending is
                        ' allowed and "BlackOnly" otherwise.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            ' スキャン→送信
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy is decided like print, from the color and black-and-white print
                        ' permissions. This includes leaving the value untouched when neither
                        ' permission is allowed.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            ' コピー
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax sending is decided like scan, from ColorSend.IsSend, so an enabled
                        ' fax with color sending forbidden becomes "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' FAX送信
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                End With

            End With

            ' The object now referenced by dest is returned, so callers may use either the return
            ' value or their ByRef variable.
            Return dest

        End Function

        ''' <summary>
        ''' Copies Index, Entry and the domain name of one V50 domain entry into a newly created V63
        ''' entry. ConvertItem calls it once per list element, so the rebuilt list shares no entry
        ''' objects with dest's previous list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
