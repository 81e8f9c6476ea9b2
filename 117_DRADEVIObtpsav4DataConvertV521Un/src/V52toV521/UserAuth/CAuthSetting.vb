' Converts a V52 user-authentication setting into the V521 form. ConvertItem walks the source
' section by section (common mode, auth mode with its server settings, track mode, public user)
' and writes into a destination that it creates when given Nothing. Most values are copied as they
' are, but three rules change data: a DeviceAndServer auth type is replaced by the default auth
' type, five server function-limit flags are rebuilt from On/Off text fields, and a UserSelect
' track type is resolved through IsNeedTrack. ConvertList converts a single Active Directory
' domain entry and is called once for each entry while the domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter


Namespace V52toV521.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' convert item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsNeedTrack"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV521.Device.UserAuth.CAuthSetting
            '<!-- Start 2012/11/27 -->
            Dim i As Integer = 0
            '<!-- End 2012/11/27 -->

            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.CAuthSetting

            With dest

                '' CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '' AuthMode
                With .AuthMode

                    '<!-- 2012/11/20 (DataConvert) -->
                    'If the device has only default authentication, the device whose Auth Data is in backup.xml can not
                    'be automatically authorized while the authentication method is set to DeviceAndServer.
                    'Therefore, AuthType is set to DefaultAuthType if the authentication method is DeviceAndServer.
                    If Not source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    Else
                        .AuthType = source.AuthMode.DefaultAuthType
                    End If
                    '<!-- 2012/11/20 (DataConvert) -->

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
                        '<!-- Start 2012/11/27 -->
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V521 list is always replaced by a new one, so any entries already in
                        ' dest are discarded. A source list with Count 0 leaves the new list
                        ' empty. The source list must not be Nothing, because its Count is read
                        ' directly.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next
                        '<!-- End 2012/11/27 -->

                        With .FunctionLimit

                            ' The five flags IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                            ' IsEnableCopy and IsEnableFaxSend set here are overwritten by the
                            ' block below; the other seven copies stand as set.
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

                            ' Each text field maps to a Boolean. Only the exact value Off gives
                            ' False, and anything else, including On or Nothing, gives True. For
                            ' example, EnableCopy2 = Off sets IsEnableCopy to False even when the
                            ' source IsEnableCopy was True.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then
                                    ' dest is named in full because the enclosing With block
                                    ' refers to the source function limit, not the destination.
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

                '' TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The check reads the value just copied, so only a source TrackType of
                    ' UserSelect is rewritten and every other track type passes through unchanged.
                    ' With IsNeedTrack True, UserSelect becomes OnWithUserAuthentication; with
                    ' False, it becomes None.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '' PublicUser
                With .PublicUserSetting
                    ' Public user identity fields, including the password and track identifiers,
                    ' are copied exactly as they are.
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
                        ' These five Enable values are read from the source's server-setting
                        ' function limit. The remaining flags below are read from the public
                        ' user's own function limit.
                        .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '<!-- Start 2012/11/27 -->
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        '<!-- End 2012/11/27 -->
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    End With

                End With

            End With

            ' The same object is both returned and left in the ByRef dest, so a caller that passed
            ' Nothing can use either one.
            Return dest

        End Function

        '<!-- Start 2012/11/27 -->
        Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A new V521 entry is created on every call, so each item added to the destination
            ' list is a separate object holding the source's Index, Entry and domain name.
            Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With
            Return dest
        End Function
        '<!-- End 2012/11/27 -->
    End Class
End Namespace
