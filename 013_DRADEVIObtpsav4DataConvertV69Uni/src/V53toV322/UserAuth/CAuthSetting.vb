' Converts a V53 user-authentication setting into the V322 form. ConvertItem works through four
' parts in turn: common mode, authentication mode with its server settings, track mode, and the
' public user. It copies most fields directly but rewrites some of them. Combined authentication
' types are reduced to a single type, and a UserSelect track mode is resolved by the caller's
' flag. The text function limits override the boolean ones and also decide the public user's print
' and send permissions. ConvertList copies one Active Directory domain entry and is called once
' per entry while the server settings are filled.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV322.UserAuth

    ''' <summary>
    ''' Holds no state; both members are Shared and work only on their arguments.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and is created when it is Nothing. CommonMode, AuthMode, ServerSetting,
        ''' FunctionLimit, TrackMode, PublicUserSetting and its limit objects are all written in
        ''' place, so a newly constructed V322 setting must already hold them. IsNeedTrack is read
        ''' only when the track type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting

            Dim idx As Integer = 0
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting

            With dest
                ' CModeSetting
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' CAuthMode
                With .AuthMode
                    ' DeviceAndServer becomes whatever the source's DefaultAuthType holds,
                    ' DeviceAndExtServer always becomes Device, and any other type passes through
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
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

                        ' arrange item current list
                        .ActiveDirectoryDomainInfoList = New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The domain list has just been replaced by a new one and is refilled in
                        ' source order, so entries already in a reused destination are dropped. An
                        ' empty source list leaves it empty.
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(idx)))
                        Next

                        ' The booleans are copied first, but print, print-send, copy, scan and
                        ' fax-send are overwritten just below from the text settings. Only box,
                        ' manual address input and scan-to-USB keep the copied value.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact text Off disables a function; any other value enables
                            ' it. For example, EnableCopy2 set to BlackOnly or All gives
                            ' IsEnableCopy True.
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

                With .TrackMode
                    ' The source type is copied first and then checked on the destination, so only
                    ' UserSelect is rewritten and every other type passes through.
                    .TrackType = source.TrackMode.TrackType

                    ' With IsNeedTrack true, UserSelect becomes OnWithUserAuthentication;
                    ' otherwise it becomes None. In CConvertDevice the flag comes from the
                    ' application's bulk user-select option.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With


                '//public user
                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied
                    ' unchanged, including the password value itself.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' The limits and IsLimitOn flags are kept as given. IsPrint on the colour and
                    ' black-and-white limits, and IsSend below, are copied here but overwritten
                    ' later from the text function limits.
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

                    ' As with the server limits, the booleans are copied first. Five of them are
                    ' then replaced by the text settings that follow; box, manual input and
                    ' scan-to-USB keep the copied value.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    With source.PublicUserSetting.FunctionLimit
                        ' Uses the same rule as the server function limits: the exact text Off
                        ' disables the function and anything else enables it.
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

                        ' Print permissions come from the print, print-send and copy settings, and
                        ' All takes precedence. Any All allows both colour and black-and-white
                        ' printing. Otherwise, any BlackOnly allows black-and-white only, and
                        ' otherwise neither is allowed. For example, print BlackOnly with copy All
                        ' allows both, while print Off, print-send Off and copy BlackOnly allows
                        ' black-and-white only.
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

                        ' Colour sending is allowed when either scan or fax send is anything other
                        ' than Off; it is turned off only when both are Off.
                        If .EnableScan2 <> "Off" OrElse .EnableFaxSend2 <> "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        End If

                    End With
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Creates a new V322 domain entry with the source's Index, Entry and ActiveDirectoryDomain
        ''' values. The caller adds it to the list, so the source order is kept.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class
End Namespace
