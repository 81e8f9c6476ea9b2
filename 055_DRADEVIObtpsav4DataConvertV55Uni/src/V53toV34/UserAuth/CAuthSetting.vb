' Converts a V53 user-authentication setting into the V34 model. ConvertItem fills or creates the
' destination and walks it in order: common mode, then auth mode with its server settings, then
' track mode, then the public user setting. While rebuilding the Active Directory domain list, it
' calls ConvertList once per entry. Most fields copy unchanged, but some V53 values are remapped.
' Combined auth types reduce to one type, and a "UserSelect" track type is resolved by
' IsNeedTrack. The string-valued V53 function limits run after the boolean copies, so they
' override those booleans and also derive the public user's print and send permissions.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV34.Common.CCommon

Namespace V53toV34.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' dest is filled in place or created when Nothing, and returned. IsNeedTrack is read only
        ''' when the source track type is "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV34.Device.UserAuth.CAuthSetting


            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.UserAuth.CAuthSetting
            End If
            'CommonMode
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode

                    ' "DeviceAndServer" takes the source's DefaultAuthType, "DeviceAndExtServer"
                    ' becomes "Device", and every other auth type is copied as it is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then .AuthType = source.AuthMode.DefaultAuthType _
                    Else If source.AuthMode.AuthType = "DeviceAndExtServer" Then .AuthType = "Device" _
                    Else .AuthType = source.AuthMode.AuthType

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
                        ' The domain list is always replaced by a new one, so entries already in
                        ' dest are dropped; an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' ConvertList returns a new V34 entry for each source entry, keeping
                            ' source order.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'ServerSetting.FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' These lines overwrite the booleans just copied: only exactly
                                ' "Off" disables a function, and any other value, such as
                                ' "BlackOnly", enables it. Box, scan-to-USB and manual address
                                ' input keep their copied values.
                                If .EnablePrint2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                If .EnablePrintSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                If .EnableCopy2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                If .EnableScan2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                If .EnableFaxSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True

                            End With
                        End With
                    End With
                End With

                'TrackMode
                With .TrackMode
                    ' The track type is copied first and then resolved: "UserSelect" becomes
                    ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it is
                    ' False; other types stay as copied.
                    .TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'PublicUserSetting
                With .PublicUserSetting

                    ' Public user identity, password and track fields copy over unchanged.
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

                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
                        ' The IsPrint copied here and in ColorPrint below is later overwritten by
                        ' the value derived from the string limits; only Limit and IsLimitOn
                        ' survive as copied.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        ' Also overwritten below, from the scan and fax send limits.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'PublicUserSetting.FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit

                            ' This has the same override rule as the server function limit: only
                            ' exactly "Off" disables a function.
                            If .EnablePrint2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            If .EnablePrintSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            If .EnableCopy2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False Else dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            If .EnableScan2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableScan = False Else dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            If .EnableFaxSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True

                            'ColorPrint/BwPrint
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                ' "All" is tested before "BlackOnly" across print, print-send and
                                ' copy, so it wins. For example, EnablePrint2 "BlackOnly" with
                                ' EnableCopy2 "All" allows both colour and black-and-white
                                ' printing.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True

                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                ' Reached when none of the three is "All" but at least one is
                                ' "BlackOnly", allowing black-and-white printing only.
                                dest.PublicUserSetting.BwPrint.IsPrint = True


                            Else
                                ' Reached when none of the three is "All" or "BlackOnly", for
                                ' example when all three are "Off"; both print kinds are
                                ' disallowed.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            'ColorSend
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                ' Colour send is off only when scan and fax send are both exactly
                                ' "Off". Scan "Off" with any other fax send value still allows it.
                                dest.PublicUserSetting.ColorSend.IsSend = False

                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With
                    End With
                End With

            End With

            Return dest
        End Function
        ''' <summary>
        ''' Creates a new V34 domain entry on each call, copying index, entry and domain name
        ''' unchanged, and does not modify the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim objParameter As New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With objParameter
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return objParameter
        End Function
    End Class

End Namespace
