' Converts V53 user-authentication settings into the V521 model. ConvertItem fills or creates the
' destination and walks its sections in turn: common mode, authentication mode with its server
' settings and domain list, track mode, then the public-user setting with its print counters and
' function limits. Most fields are copied unchanged; the authentication type is remapped, and five
' server function-limit flags are first copied from booleans and then derived from string fields.
' ConvertList converts a single domain-list entry and is called once per entry while the server
' settings are filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV521.UserAuth

    Public Class CAuthSetting


#Region "Public Method"

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataConvert
        ''' Class	 : CAuthSetting
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert AuthSetting From V53 to V521
        ''' </summary>
        ''' <param name="source">AuthSetting of V53</param>
        ''' <param name="dest">AuthSetting of V521</param>
        ''' <returns>AuthSetting of V521</returns>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting

            ' Passing Nothing as dest yields a fresh object, and because dest is ByRef the
            ' caller's variable also receives it; an existing object is updated in place and the
            ' same reference is returned.
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.UserAuth.CAuthSetting
            End If

            ' Every section of dest is filled in place, so the destination must already hold
            ' CommonMode, AuthMode with ServerSetting and FunctionLimit, TrackMode and
            ' PublicUserSetting with its counters; the matching source sections must not be
            ' Nothing either.
            With dest
                '----------CommonMode-------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn 'v522
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn 'v522
                End With
                '----------AuthMode---------------------------------------------------------------
                With .AuthMode
                    ' Only "DeviceAndExtServer" is changed, to "Device"; "DeviceAndServer" and
                    ' every other value pass through unchanged. Example: "DeviceAndExtServer"
                    ' becomes "Device", while "Device" stays "Device".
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

                    '----------ServerSetting----------------------------------------------------
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so domain entries are rebuilt
                        ' rather than merged; the source list must not be Nothing because its
                        ' Count is read. Entries keep source order, so two source entries become
                        ' two new entries at indexes 0 and 1.
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' This FunctionLimit object belongs to dest's ServerSetting and is filled
                        ' in place.
                        With .FunctionLimit
                            ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            ' IsEnableFaxSend set here are overwritten by the block below, which
                            ' derives them from EnablePrint2, EnableScan2, EnablePrintSend2,
                            ' EnableCopy2 and EnableFaxSend2. The other seven flags keep the
                            ' copied boolean.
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
                            ' V522
                            With source.AuthMode.ServerSetting.FunctionLimit
                                '' Print
                                If .EnablePrint2 = "Off" Then
                                    ' The inner With points at the source, so the target is
                                    ' written through dest in full. Any value other than "Off"
                                    ' counts as enabled, and VB string comparison treats Nothing
                                    ' as an empty string, so a missing value also enables the
                                    ' function. Example: "BlackOnly" gives True and "Off" gives
                                    ' False; the same rule applies to the four checks that follow.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                '' Print Send
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                '' Copy
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                '' Scan
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                '' Fax Send
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With

                        End With
                    End With

                End With
                '----------TrackMode--------------------------------------------------------------
                With .TrackMode
                    ' Track type is copied unchanged, with no check against the authentication
                    ' type chosen above.
                    .TrackType = source.TrackMode.TrackType
                End With
                '----------PublicUser-------------------------------------------------------------
                With .PublicUserSetting
                    ' The public user's identity fields, including Password and the
                    ' OverWritePassword flag, are copied as they are.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID 'V523

                    'BW(LimitTotal)
                    With .TotalPrint
                        ' Total, black-and-white and colour counters are copied into dest's
                        ' existing counter objects; limits are neither validated nor clamped.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'BW
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Color
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Color Fax
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'Function
                    With .FunctionLimit
                        ' All limits for the public user come from PublicUserSetting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' These limit values, like EnablePrint just above, are copied without the
                        ' "Off"-to-boolean mapping used for the server function limit.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb 'v521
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
        ''' Creates a new V521 entry on each call and copies Index, Entry and the domain name
        ''' unchanged; source must not be Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
