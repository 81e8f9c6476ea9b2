' Converts a v53 user-authentication setting into its v511s form. ConvertItem copies the common
' mode, the authentication mode with its server settings, the track mode and the public-user
' settings. Along the way it remaps two combined authentication types and expands a "UserSelect"
' track type according to the caller's flag. It also replaces five function-limit booleans, in
' both the server settings and the public user, with values derived from matching string fields.
' ConvertList converts one Active Directory domain entry and is called from ConvertItem once per
' list element.
Namespace V53tov511s.UserAuth
    ''' --------------------------------------------------------------
    ''' <summary>
    ''' AuthSetting変換クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------
    Public Class CAuthSetting
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' ユーザー入力機能制限変換処理
        ''' </summary>
        ''' <param name="source">変換前オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV511s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV511s.Device.UserAuth.CAuthSetting
            ' Precondition: source and every nested object read below must be non-Nothing. A
            ' passed or new dest must already hold its nested objects, since only the domain list
            ' is created here. dest is ByRef, so a dest created here is also stored in the
            ' caller's variable.
            Dim ii As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The limit action and the two no-authentication switches are copied unchanged.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    'v5.3→MC5020V52で移行する場合
                    'Deviceのときの取り扱いを変更する(一旦、もともと設定されていた認証サーバータイプを引用する)
                    If source.AuthMode.AuthType = "DeviceAndServer" Then     'DefaultAuthTypeの方はキャメルケースになっていないので致し方なし
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The remaining auth-mode fields and the server-setting fields up to the
                    ' domain list are copied unchanged.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The list is always replaced by a new one, so any entries dest held
                        ' before are dropped; an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For ii = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(ii)))
                        Next

                        ' All twelve booleans are copied first, and the next block then overwrites
                        ' five of them. The two blocks must stay in this order, or the
                        ' string-derived values would be lost.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        End With
                        ' Inside this block the leading dot refers to the source, so the
                        ' destination is named in full. Each of the five flags becomes False only
                        ' when its string field is exactly "Off"; any other value, such as "All"
                        ' or "BlackOnly", makes it True. IsEnableBox, IsEnableScanToUsb,
                        ' IsEnableAddressManualInput, IsEnableAuthDevice, IsEnableMobilePrint,
                        ' IsEnableUsbRead and IsEnableWebBrowser keep their copied values.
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

                'DBV53をMC5020V52でどのように移行したか、その後V53で設定し直したときにどのように動作するかを
                'チェックしたうえでロジック決定する
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    'pendingもあるが、自動的に展開する
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            'OnWithUserAuth
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            'オキサイドトラック機能不使用
                            .TrackType = "None"
                        End If
                    End If
                End With

                'パブリックユーザー
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType    '/* V3.2 */
                    .TrackID = source.PublicUserSetting.TrackID                    '/* V3.2 */
                    .TrackName = source.PublicUserSetting.TrackName                '/* V3.2 */
                    .IconID = source.PublicUserSetting.IconID
                    ' Each counter's limit and limit switch are copied unchanged. The IsPrint
                    ' flags of BwPrint and ColorPrint, and ColorSend.IsSend, are copied too, but
                    ' the string fields overwrite them further down.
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
                    ' Same twelve-flag copy as in the server settings, followed below by the same
                    ' five-flag overwrite.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With

                    ' The five flag overrides follow the same "Off" rule as the server settings.
                    ' The blocks after them derive the print and send permissions from the same
                    ' strings.
                    With source.PublicUserSetting.FunctionLimit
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

                        ' The print permissions follow the highest level found among the print,
                        ' print-send and copy strings, with "All" checked before "BlackOnly". For
                        ' example, EnablePrint2 "BlackOnly" with EnableCopy2 "All" sets both
                        ' colour and black-and-white to True. "BlackOnly" alone allows
                        ' black-and-white only, and any mix of "Off" or other values allows
                        ' neither. The scan and fax strings play no part here.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        '為念
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With

            End With

            ' The returned object is the same instance now held in the caller's dest variable.
            Return dest
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' ユーザー入力機能制限変換処理
        ''' </summary>
        ''' <param name="source">変換前オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies the index, entry and domain name of one entry into a new object; source must
            ' be non-Nothing.
            Dim dest As New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
