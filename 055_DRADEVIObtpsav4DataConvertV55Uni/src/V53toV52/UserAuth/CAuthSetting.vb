' Converts user authentication settings from the V53 data objects to the V52 ones. ConvertItem
' walks the V53 setting section by section (common mode, auth mode with its server settings, track
' mode, public user) and writes each value into the matching V52 object, calling ConvertList for
' each Active Directory domain entry. Most values are copied unchanged, but three are remapped:
' the DeviceAndExtServer auth type, the server function limits given as strings, and the
' UserSelect track type, whose result depends on the caller's IsNeedTrack flag.
Imports DataObjectV52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53


Namespace V53toV52.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' convert Auth Setting V53 --> V52
        ''' </summary>
        ''' <param name="source">v53 object</param>
        ''' <param name="dest">v52 object</param>
        ''' <param name="IsNeedTrack">parameter</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, _
                ByRef dest As DataObjectV52.Device.UserAuth.CAuthSetting, _
                ByVal IsNeedTrack As Boolean) As DataObjectV52.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0
            ' dest is ByRef, so Nothing is replaced by a new object the caller also sees;
            ' otherwise the given object's nested parts are overwritten in place, so they, and
            ' every nested part of source read below, must already exist.
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.CAuthSetting()
            End If
            'common mode
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'auth mode
                With .AuthMode()
                    ' DeviceAndExtServer becomes Device; DeviceAndServer and any other value are
                    ' copied as is, so only that one auth type reads back differently in V52.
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
                    '290710-convert Authentication
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '290710-convert ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V52 list is always replaced by a new one, dropping entries already
                        ' on dest; each V53 entry is converted through ConvertList in the same
                        ' order, and an empty source list leaves the new list empty.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        '290710-convert FunctionLimit
                        With .FunctionLimit
                            ' These flags are copied first, but the five for print, print send,
                            ' copy, scan and fax send are overwritten just below from the V53
                            ' string fields; box, scan to USB, manual address input, auth device,
                            ' mobile print, USB read and web browser keep the copied value.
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
                            'mantis 6261
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' The With target is now the source, so the writes spell out the
                                ' full dest path. Exactly "Off" gives False and any other value
                                ' gives True, including Nothing, which VB compares as an empty
                                ' string; for example EnablePrint2 = "BlackOnly" sets
                                ' IsEnablePrint to True even if the copied IsEnablePrint was
                                ' False.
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
                'track mode
                With .TrackMode
                    ' TrackType is copied first and then tested on dest, so only UserSelect is
                    ' remapped: IsNeedTrack True gives OnWithUserAuthentication, False gives None;
                    ' any other V53 track type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'public user of setting
                With .PublicUserSetting
                    ' The public user block is a straight copy, including the stored password and
                    ' the print limits; the nested TotalPrint, BwPrint, ColorPrint, ColorSend and
                    ' FunctionLimit objects on dest are filled in place.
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
                        ' Unlike the server function limits above, these string values for print,
                        ' scan, print send, copy and fax send are copied as they are, with no
                        ' mapping to booleans.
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
        ''' convert Active Directory Domain Info List v53 --> V52
        ''' </summary>
        ''' <param name="source">v53 object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Assigning to the function name sets the value returned at End Function; the With
            ' block fills that new object with the V53 entry's Index, Entry and
            ' ActiveDirectoryDomain unchanged.
            ConvertList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ConvertList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
        End Function

    End Class

End Namespace
