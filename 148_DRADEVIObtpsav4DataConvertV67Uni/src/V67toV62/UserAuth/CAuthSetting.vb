' Copies a V67 authentication setting onto the V62 form in place, creating the V62 object only
' when the caller passes none. ConvertItem works through the nested groups in order: common mode,
' auth mode with its server setting, track mode, then public user setting. It calls ConvertList
' once per Active Directory domain entry to build a fresh V62 list. Most values are copied
' straight across. Three things are remapped: the auth type, the five server function flags
' (derived from the V67 string settings), and a user-select track type, which the IsNeedTrack
' argument resolves.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.ELoginServiceType

Namespace V67toV62.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' Because dest is ByRef, a caller that passes Nothing gets the new instance back in its
        ''' own variable as well as in the return value. Only the top-level object is created here.
        ''' Every nested group of dest (CommonMode, AuthMode with its ServerSetting and
        ''' FunctionLimit, TrackMode, PublicUserSetting and its limit groups) is written through
        ''' With and must already be non-Nothing, as must the matching groups of source, or a
        ''' NullReferenceException results.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV62.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV62.Device.UserAuth.CAuthSetting
            Dim AuthSetting62 As DataObjectV62.Device.UserAuth.CAuthSetting
            If ((dest Is Nothing)) Then
                dest = New DataObjectV62.Device.UserAuth.CAuthSetting
            End If
            ' AuthSetting62 and dest refer to the same object, so writes through either name land
            ' in the returned result.
            AuthSetting62 = dest
            With AuthSetting62
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only DeviceAndExtServer is changed, to Device. DeviceAndServer and every
                    ' other value pass through as they are. For example, DeviceAndExtServer gives
                    ' Device, while DeviceAndServer stays DeviceAndServer.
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
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The list is replaced rather than appended to, so any domain entries held
                        ' by an existing dest are discarded. The result holds one new V62 entry
                        ' per V67 entry, in source order, and an empty source list gives an empty
                        ' list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For Index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
                        Next
                        ' FunctionLimit.
                        With .FunctionLimit
                            ' The print, scan, print-send, copy and fax-send values copied here
                            ' are overwritten by the string-based Select Case blocks further down.
                            ' The remaining flags keep the value copied here.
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

                            ' The inner With now points at the V67 FunctionLimit, so the targets
                            ' are written through the full dest path. Each V67 string setting
                            ' decides its V62 flag. Only the exact text Off gives False; any other
                            ' value, including Nothing, gives True. For example, EnableCopy2 =
                            ' BlackOnly sets IsEnableCopy to True even when the V67 IsEnableCopy
                            ' was False.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                Select Case .EnablePrint2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End Select

                                Select Case .EnablePrintSend2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End Select

                                Select Case .EnableCopy2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End Select

                                Select Case .EnableScan2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End Select

                                Select Case .EnableFaxSend2
                                    Case "Off"
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                    Case Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End Select

                            End With


                        End With


                    End With
                End With
                ' The V67 track type is copied first and then tested on the V62 side. UserSelect
                ' becomes OnWithUserAuthentication when IsNeedTrack is True and None when it is
                ' False; every other type passes through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack = True) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' The public user setting is copied field by field without remapping, including
                ' Password and OverWritePassword as given.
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

                    ' Unlike the server setting above, these Enable values are copied directly,
                    ' with no Off-to-False translation through Select Case.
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
            ' This is the same object that the caller's dest variable now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V62 entry on every call, so the result never shares an instance with an
        ''' existing list. source must be non-Nothing, since its fields are read without a check.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim ActiveDirectoryDomainInfo As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return ActiveDirectoryDomainInfo
        End Function
    End Class
End Namespace
