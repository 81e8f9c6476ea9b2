' Converts V67 authentication settings into V50 by copying each nested group field by field:
' common mode, auth mode with its server setting and domain list, track mode, and the public-user
' setting with its print and function limits. A few values are translated on the way.
' "DeviceAndExtServer" authentication becomes "Device", and "UserSelect" tracking becomes
' "OnWithUserAuthentication" or "None" depending on the caller's flag. The V67 print, print-send,
' copy, scan and fax "2" strings override the matching server function-limit booleans. ConvertList
' converts one domain-list entry and is called for each entry of the server setting.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V67toV50.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Copies V67 authentication settings into V50. When dest is Nothing a new one is created and
    ''' returned through ByRef. IsNeedTrack is used only for the "UserSelect" track mapping. Nested
    ''' groups on dest are written through With and never created here, so they must already exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DataObjectV50.Device.UserAuth.CAuthSetting
        Dim lIndex As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.CAuthSetting
        End If

        ' The groups are filled in the order common, auth, track, public user; inside the server
        ' function limit, the string overrides must come after the boolean copies they replace.
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' Only "DeviceAndExtServer" is rewritten, to "Device"; "DeviceAndServer" and every
                ' other value, including Nothing, reach V50 unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then 'Ver.3.6ˆÈ~‚Ě‚Ý‘Ă‚­
                    .AuthType = source.AuthMode.AuthType
                    'remark
                    'Ver.3.5‚Ć‚Ě”äŠr‚Ĺ
                    'DeviceAndServer‚Ě‚Ć«‚µADevice‚Ě‚Ć«‚µA‚Ŕ‚¨ŹT‚Ě‚Ć«‚µA‚»‚ő‚ć‚čECO‚Ą?
                    'Ver.3.6‚ÉĄ‚­ŹĘ—ˇ‚µ‚˝Ą‚Ä‚˝‚ç‚Ç‚¤‚˝ˇ‚ą‚ć‚¤H
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'server setting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A fresh list replaces whatever dest held, so converting into an existing
                    ' dest drops its earlier domain entries instead of appending to them.
                    .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' Entries are added in source index order; with a source count of 0 the range
                    ' is 0 To -1, the loop does not run and the list stays empty.
                    For lIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(lIndex)))
                    Next

                    'Ver4.1ˆČ~‚ÉĆç•×‰ÁŻĚŹúŠO“Á’čŠ÷”\‚ŞŹĎ‚ń‚ž‚ľ
                    With .FunctionLimit
                        ' These fourteen boolean copies run first; five of them (print, scan,
                        ' print-send, copy, fax send) are then overwritten below from the V67
                        ' string fields.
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
                        ' This With points at the source, so the target is named in full inside
                        ' it. Each "2" string gives False only when it equals "Off" exactly; any
                        ' other value, Nothing included, gives True. For example, EnablePrint2 =
                        ' "On" sets IsEnablePrint True even if the copy above set it False.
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

            'TrackMode
            With .TrackMode
                ' The source type is copied first and then tested on dest, so the "UserSelect"
                ' check reads the value just copied.
                .TrackType = source.TrackMode.TrackType

                ' Only "UserSelect" is translated: IsNeedTrack True gives
                ' "OnWithUserAuthentication", False gives "None"; every other track type passes
                ' through unchanged.
                If (.TrackType = "UserSelect") Then
                    Dim IsNeeds As Boolean = IsNeedTrack
                    If (IsNeeds) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If


            End With

            'PublicUserSetting
            With .PublicUserSetting
                ' The public-user identity fields, including Password and the OverWritePassword
                ' flag, are copied as they are, with no translation.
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

                'Total Print
                With .TotalPrint
                    ' Each limit group copies its on/off flag and its limit value separately;
                    ' nothing here ties Limit to IsLimitOn.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'B/W Print
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'Color Print
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'Color Send
                With .ColorSend
                    ' Only IsSend is carried over for colour send.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'Function Limit
                With .FunctionLimit
                    ' Unlike the server function limit, the public user's Enable values are copied
                    ' directly with no "Off" conversion, so V50 receives exactly the V67 values.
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

        ' The same object is returned and also written back through the ByRef dest, so a caller
        ' may use either.
        Return dest
    End Function

    ''' <summary>
    ''' Copies one domain entry's Index, Entry and domain name into a new V50 entry. ConvertItem
    ''' calls it once per list item, so the V50 list keeps the source's Index values rather than
    ''' renumbering them.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim oActiveDirectoryDomainInfo As New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With oActiveDirectoryDomainInfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return oActiveDirectoryDomainInfo
    End Function

End Class
End Namespace
