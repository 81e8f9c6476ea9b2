' Translates one V67 authentication setting into the V63 model, section by section: common mode,
' authentication mode with its server and function limits, track mode, and the public user.
' ConvertItem writes into the destination's nested sections and calls ConvertList once for each
' Active Directory domain entry, keeping source order. Most members are copied unchanged. The
' translated ones are the extended-server auth type, five server function switches derived from
' string settings, and the UserSelect track mode, which depends on the caller's flag.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace V67toV63.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Converts a V67 authentication setting into the V63 form. A new object is made only when
        ''' dest is Nothing, and the caller's variable then points to it; a reused dest keeps any
        ''' members not set here. IsNeedTrack decides how a "UserSelect" track mode is mapped.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV63.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.CAuthSetting
            End If

            ' Every nested section on both source and dest is read or written with no Nothing
            ' check, so each must already exist. This covers CommonMode, AuthMode, ServerSetting,
            ' FunctionLimit, TrackMode and PublicUserSetting with its limit objects. A reused dest
            ' is overwritten member by member, not replaced.
            With dest
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証設定
                With .AuthMode
                    ' Only "DeviceAndExtServer" is rewritten, to "Device". "DeviceAndServer" and
                    ' any other value are copied unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' The server type and the domain, NDS and default-domain settings are copied
                    ' as they are. Only the domain list and the function limits below need more
                    ' than a plain copy.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced by a new one, so entries a reused dest
                        ' already held are dropped rather than merged. Each source entry becomes a
                        ' fresh object through ConvertList, in the same order. The source list
                        ' must not be Nothing, because its Count is read.
                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' These five assignments run after the plain copies above and
                            ' overwrite IsEnablePrint, IsEnablePrintSend, IsEnableCopy,
                            ' IsEnableScan and IsEnableFaxSend, so for those five the V67 string
                            ' settings win over the V67 booleans. Only the exact value "Off"
                            ' yields False, and any other value yields True. Example: EnablePrint2
                            ' = "All" with IsEnablePrint False still gives IsEnablePrint True.
                            ' Moving this block above the copies would let the booleans win
                            ' instead.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                If .EnablePrintSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                If .EnableCopy2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                If .EnableScan2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                If .EnableFaxSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End With

                        End With
                    End With
                End With

                'トラックモード
                With .TrackMode
                    ' The track type is copied first, and then only "UserSelect" is rewritten: to
                    ' "OnWithUserAuthentication" when IsNeedTrack is True, otherwise to "None".
                    ' Any other track type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '公開ユーザー
                With .PublicUserSetting
                    ' The public user is copied field by field with no translation, password
                    ' included. Unlike the server function limits above, its FunctionLimit members
                    ' are taken as they are, with no "Off" mapping.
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
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With
            End With

            ' The returned object is the one the ByRef dest now points to, so callers may use
            ' either the result or their own variable.
            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V63 domain entry on every call, copying Index, Entry and
        ''' ActiveDirectoryDomain. It never reuses an existing object, and source must not be
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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
