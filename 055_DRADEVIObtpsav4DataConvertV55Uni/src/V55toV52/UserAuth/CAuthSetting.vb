' Converts a V55 user authentication setting into the V52 model. ConvertItem walks the setting
' section by section: common mode, auth mode with its server setting and function limits, track
' mode, and the public user. Most fields are copied as they are. A few values are rewritten: the
' external-server auth type, the string-valued server function limits and the user-select track
' type. ConvertList converts one Active Directory domain entry and is called once per entry of the
' domain list, while the caller chooses the user-select outcome through IsNeedTrack.
Namespace V55toV52.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <param name="source">CAuthSetting</param>
        ''' <param name="dest">CAuthSetting</param>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV52.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV52.Device.UserAuth.CAuthSetting
            ' index serves as the loop counter for the Active Directory domain list.
            Dim index As Integer = 0
            ' dest is ByRef: when the caller passes Nothing, as DataDataToV52 does, a new setting
            ' is created and also handed back through the argument.
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.CAuthSetting()
            End If

            ' oDestAuthSetting and dest refer to the same object, so the later writes through dest
            ' inside the FunctionLimit block land on the setting being filled here.
            Dim oDestAuthSetting As DataObjectV52.Device.UserAuth.CAuthSetting
            oDestAuthSetting = dest

            ' Each destination section is filled in place rather than replaced, except the domain
            ' list, so it must already exist on dest. Every source section is read without a null
            ' check.
            With oDestAuthSetting

                '----------------------------------------
                ' CommonMode
                '----------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '----------------------------------------
                ' AuthMode
                '----------------------------------------
                With .AuthMode
                    ' Only "DeviceAndExtServer" is rewritten, to "Device"; "DeviceAndServer" and
                    ' every other value pass through unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' The list, assigned-user, public-user and box-admin flags are copied
                    ' unchanged.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    '----------------------------------------
                    ' ServerSetting
                    '----------------------------------------
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so converting into the same dest
                        ' twice does not pile up domain entries.
                        .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The loop runs Count times, zero for an empty source list, and keeps the
                        ' source order; each entry becomes a new V52 object through ConvertList.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        '----------------------------------------
                        ' FunctionLimit
                        '----------------------------------------
                        With .FunctionLimit
                            ' These boolean copies run first, and the print, scan, print-send,
                            ' copy and fax-send flags are then overwritten below from the V55
                            ' string fields. Only box, scan-to-USB, manual address input, auth
                            ' device, mobile print, USB read and web browser keep the value copied
                            ' here.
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

                            ' Conert limit function from v5.5 to v5.2.
                            ' V55                     -> V52
                            ' "BlackOnly" or "Color"  -> True
                            ' "Off"                   -> False
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Any value other than exactly "Off" enables the function, so
                                ' "BlackOnly" or "Color" give True. The VB = operator treats a
                                ' Nothing string as empty, so Nothing is not "Off" and also gives
                                ' True.
                                If .EnablePrint2 = "Off" Then
                                    ' The With block now targets the source, so the destination is
                                    ' written through dest, which is the same object as
                                    ' oDestAuthSetting.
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

                '----------------------------------------
                ' TrackMode
                '----------------------------------------
                With .TrackMode
                    ' The V55 value is copied first and only "UserSelect" is rewritten: with
                    ' IsNeedTrack True it becomes "OnWithUserAuthentication", otherwise "None".
                    ' Every other track type passes through.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '----------------------------------------
                ' PublicUserSetting
                '----------------------------------------
                With .PublicUserSetting
                    ' The public user's identity, password, track assignment and icon are copied
                    ' unchanged.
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

                    '----------------------------------------
                    ' UsedAmount
                    '----------------------------------------
                    '------------------------------------------------------- 
                    ' TotalPrint
                    '------------------------------------------------------- 
                    With .TotalPrint
                        ' Limits and their on/off switches are copied as they are, with no range
                        ' or unit conversion.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '------------------------------------------------------- 
                    ' BwPrint
                    '-------------------------------------------------------
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '------------------------------------------------------- 
                    ' ColorPrint
                    '-------------------------------------------------------
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '------------------------------------------------------- 
                    ' ColorSend
                    '-------------------------------------------------------
                    With .ColorSend
                        ' Only the send permission is carried over for colour sending.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    '----------------------------------------
                    ' FunctionLimit
                    '----------------------------------------
                    With .FunctionLimit
                        ' Unlike the server-side limits, the public user's function limits are
                        ' copied as they are, with neither the "Off" to boolean mapping nor
                        ' CCommon.ConvertFunctionLimitV55toV52forPrint.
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

            ' The returned object is the one dest now refers to, so callers may use either.
            Return dest

        End Function

        ''' <summary>
        ''' Convert ActiveDirectoryDomain List
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfo</param>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts one entry, not a list: a new V52 object takes the index, entry and domain
            ' name from the source.
            Dim destActiveDirectoryDomainInfo As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With destActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return destActiveDirectoryDomainInfo
        End Function

    End Class
End Namespace
