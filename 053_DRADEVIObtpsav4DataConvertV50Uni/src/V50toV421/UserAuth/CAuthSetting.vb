' Converts the V50 authentication setting into the V421 model, copying most fields verbatim and
' deriving a few. ConvertItem fills the caller's object or a new one and calls ConvertList once
' per Active Directory domain entry. It works in a fixed order: plain copies first, then
' overrides. The V50 per-function string permissions (Off, BlackOnly, All) become V421 booleans,
' and for the public user they also decide the colour and black-and-white print flags and colour
' send. A DeviceAndServer auth type and a UserSelect track type are each resolved to a single
' value, the latter by the caller's IsNeedTrack flag.
Namespace V50toV421.UserAuth
    '------------------------------------------------------------------------------------------------
    '
    '   Class Name          : CAuthSetting.vb
    '   Function            : Class for converting authentication setting from V50 to V421
    '------------------------------------------------------------------------------------------------
    Public Class CAuthSetting
        '============================================================================================
        '
        '   Function        : ConvertItem
        '   Parameter       : source      - Source auth setting data
        '                   : dest        - Dest auth setting data
        '                   : IsNeedTrack - Whether user select track type is converted to track on
        '   Return Value    : CAuthSetting
        '   Contents        : Convert auth setting to V421 object
        '
        '============================================================================================

        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean _
                                          ) As DataObjectV421.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain loop below.
            Dim itemIndex As Integer = 0
            ' dest is ByRef, so a caller variable holding Nothing is replaced by the new object;
            ' an existing dest is filled in place, keeping fields not set here.
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.CAuthSetting
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' When V50 reports DeviceAndServer, the V421 type is taken from
                    ' DefaultAuthType instead, so AuthType DeviceAndServer with DefaultAuthType X
                    ' gives AuthType X; any other value is copied verbatim.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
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

                        ' The domain list is always replaced by a new collection, so entries
                        ' already on dest are dropped; each source entry is converted by
                        ' ConvertList and appended in source order, and an empty source list gives
                        ' an empty V421 list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For itemIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(itemIndex)))
                        Next

                        With .FunctionLimit
                            ' The Print, Scan, PrintSend, Copy and FaxSend booleans copied here
                            ' are overwritten below from the string fields; only Box, ScanToUsb
                            ' and AddressManualInput keep the copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The inner With now refers to the source, so writes to dest use the
                            ' full path. Each string setting maps to False only when it is exactly
                            ' Off; any other value, such as BlackOnly or All, maps to True, so
                            ' EnableScan2 = BlackOnly gives IsEnableScan True.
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

                ' TrackType is copied first and then rewritten only if it is UserSelect:
                ' IsNeedTrack True gives OnWithUserAuthentication, False gives None; every other
                ' track type passes through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting
                    ' Public user identity, password and track assignment are copied verbatim.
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

                    ' The IsPrint values copied into BwPrint and ColorPrint are overwritten
                    ' further down from the V50 string settings; only IsLimitOn and Limit survive
                    ' from these copies.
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
                        ' ColorSend.IsSend is likewise overwritten below by the colour-send rule.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' As in the server FunctionLimit block, Print, Scan, PrintSend, Copy and
                        ' FaxSend are recomputed below from the V50 string fields, so only Box,
                        ' AddressManualInput and ScanToUsb keep these copied values.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            ' Same rule as the server block: only an exact Off disables a
                            ' function, while BlackOnly and All both enable it.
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
                            ' ColorPrint.IsPrint is True only when any of the three print-type
                            ' settings is "All", BwPrint.IsPrint when any is "All" or "BlackOnly".
                            ' Example: Print2 = "Off", PrintSend2 = "Off", Copy2 = "BlackOnly"
                            ' gives ColorPrint False and BwPrint True. All three "Off" gives
                            ' False for both.
                            If .EnablePrint2 = "All" OrElse _
                               .EnablePrintSend2 = "All" OrElse _
                               .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ' The All branch is tested first, so a mix such as Print2 = BlackOnly
                            ' with Copy2 = All still turns colour printing on.
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                               .EnablePrintSend2 = "BlackOnly" OrElse _
                               .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                            'Check the ColourSend Pemission.
                            If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso _
                               (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                                ' Colour sending is turned off only when both scan and fax send
                                ' are Off or BlackOnly: Scan2 = BlackOnly with FaxSend2 = Off
                                ' gives False, while Scan2 = BlackOnly with FaxSend2 = All gives
                                ' True, as does any other value in either field.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With
            ' The same object is also reachable through the ByRef dest argument, so callers
            ' holding either reference see the converted values.
            Return dest
        End Function


        '============================================================================================
        '
        '   Function        : ConvertList
        '   Parameter       : source - Source active directory domain info
        '   Return Value    : dest - Dest active directory domain info
        '   Contents        : Convert active directory domain info
        '
        '============================================================================================
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always returns a new object with Index, Entry and domain name copied unchanged;
            ' ConvertItem calls it once per entry, so Index keeps whatever numbering the V50 list
            ' used.
            Dim dest As New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
