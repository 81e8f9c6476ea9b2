' Converts a V72 user authentication setting into the V63 form. ConvertItem walks the common mode,
' the authentication mode with its server settings and function limits, the track mode and the
' public user defaults, copying most fields directly. ConvertList converts one Active Directory
' domain entry for the domain list. Three kinds of value are rewritten rather than copied: the
' "DeviceAndExtServer" auth type, a "UserSelect" track type (decided by the caller's IsNeedTrack
' flag), and five server function-limit flags, which are taken from V72 string fields.
Namespace V72toV63.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef and reused when given, so in an existing object only the members written below
    ''' change; CConvertDevice passes Nothing and gets a new one back.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) _
    As DataObjectV63.Device.UserAuth.CAuthSetting
        ' Loop counter for the domain list below.
        Dim index As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.UserAuth.CAuthSetting
        End If
        With dest
            '-----------------------CommonMode [Start]
            With .CommonMode
                ' The limit action and the no-auth print and pull-scan switches carry over
                ' unchanged.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '-----------------------CommonMode [End]

            '-----------------------authserver [Start]
            With .AuthMode
                ' Only "DeviceAndExtServer" is changed, to "Device"; every other type,
                ' "DeviceAndServer" included, is copied as is. For example, "DeviceAndExtServer"
                ' gives "Device", and "Device" stays "Device".
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' List display, assigned user, public user and box admin flags are copied directly
                ' after the type is settled.
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                '----------------------- Detail [Start]
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced with a new one, so entries in a reused dest are
                    ' dropped; source entries are converted one at a time and appended in the same
                    ' order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next
                    '-----------------------authserver [Start]
                    With .FunctionLimit
                        ' These Boolean copies are final for the other flags. For print, scan,
                        ' print-send, copy and fax-send they are overwritten by the string checks
                        ' below, so those five end up following the "...2" strings, not the V72
                        ' Booleans.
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
                        ' The inner With targets the source, which is why the writes below name
                        ' dest in full.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only exactly "Off" disables; any other string, and Nothing (which
                            ' VB's = compares as an empty string), enables. For example,
                            ' IsEnablePrint True with EnablePrint2 "Off" ends as False.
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
                    '-----------------------authserver [End]
                End With
                '----------------------- Detail [End]

            End With

            '-----------------------trackinfo [Start]
            With .TrackMode
                ' The track type is copied first, then a "UserSelect" value is resolved:
                ' IsNeedTrack True gives "OnWithUserAuthentication" and False gives "None". Any
                ' other track type passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                If (.TrackType = "UserSelect") Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '-----------------------trackinfo [End]

            '-----------------------DefaultSetting [Start]
            With .PublicUserSetting
                ' Public user defaults are copied as is, including the password and its overwrite
                ' flag, track identity and icon.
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
                ' Total, black-and-white and color print limits keep both their on/off flags and
                ' their limit values.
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
                ' Only IsSend is copied from the color send setting.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                With .FunctionLimit
                    ' The public user's function limits are copied directly, with no "Off" mapping
                    ' like the server-side block above.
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
            '-----------------------DefaultSetting [End]
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Converts a single domain entry, not a list: it returns a new V63 object with the same index,
    ''' entry and domain.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return dest
    End Function
End Class
End Namespace
