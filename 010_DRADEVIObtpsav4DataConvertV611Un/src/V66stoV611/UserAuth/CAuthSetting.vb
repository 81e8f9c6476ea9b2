' Converts the 66s user-authentication settings into the V611 model. ConvertItem walks the common
' mode, the authentication mode with its server settings, domain list and function limits, the
' track mode and the public-user settings, copying most fields directly. ConvertList turns one
' Active Directory domain entry into its V611 form and is called once per entry. A few values are
' rewritten rather than copied: a DeviceAndServer auth type, a UserSelect track type, and five
' server function limits that come from string fields. The source and all of its nested objects
' are read without Nothing checks.
Imports KBaseV611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports KBase66s = DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V66stoV611.UserAuth

    ''' 認証設定情報
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and created when Nothing, so the caller's variable receives the new
        ''' object. IsNeedTrack is used only to resolve a UserSelect track type.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As KBase66s.Device.UserAuth.CAuthSetting _
                        , ByRef dest As KBaseV611.Device.UserAuth.CAuthSetting _
                        , ByVal IsNeedTrack As Boolean) _
                                    As KBaseV611.Device.UserAuth.CAuthSetting

            Dim useractivecount As Integer = 0
            If dest Is Nothing Then
                dest = New KBaseV611.Device.UserAuth.CAuthSetting
            End If
            With dest


                ''共通モード
                With .CommonMode

                    ' Nested objects such as CommonMode, AuthMode, ServerSetting, FunctionLimit
                    ' and the public-user limit objects are never created here. Only the top-level
                    ' dest is created, so it must already supply them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With

                ''認証モード設定
                With .AuthMode
                    ' A DeviceAndServer source is replaced by whatever its DefaultAuthType holds,
                    ' and any other auth type is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'サーバー設定
                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'ユーザー認証ドメイン
                        .ActiveDirectoryDomainInfoList = New KBaseV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For useractivecount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(useractivecount)))
                        Next


                        'サーバー機能制限
                        With .FunctionLimit
                            ' These boolean copies come first. The string checks below then
                            ' overwrite IsEnablePrint, IsEnablePrintSend, IsEnableCopy,
                            ' IsEnableScan and IsEnableFaxSend, so for those five the string
                            ' fields ending in 2 decide the result.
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
                            ' The With block now points at the source, so every write inside it
                            ' names dest explicitly.
                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' Only the exact string Off disables a function. Any other value
                                ' enables it, including a Nothing string, which VB compares as
                                ' empty. For example, EnablePrint2 of Off gives False and On gives
                                ' True.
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

                ''トラックモード設定
                With .TrackMode
                    ' The source track type is copied first and then checked on the destination.
                    ' Only UserSelect is rewritten: to OnWithUserAuthentication when IsNeedTrack
                    ' is True and to None otherwise, so the result never holds UserSelect.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ''公開ユーザー設定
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
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
                    .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    ' 公開ユーザー機能制限
                    With .FunctionLimit
                        ' Public-user function limits are copied field for field, with no
                        ' Off-string rewriting, unlike the server limits above.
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
        ''' Builds a new V611 domain entry from one source entry, keeping its Index, Entry and
        ''' domain name. It is called once per item while the domain list is rebuilt.
        ''' </summary>
        Public Shared Function ConvertList(source As KBase66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As KBaseV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New KBaseV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

    End Class

End Namespace
