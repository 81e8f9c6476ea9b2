' Translates a V62 authentication setting into the V322 shape, copying most fields one to one and
' rewriting those the older model cannot express. Auth types that pair the device with a server
' collapse to a single type, and a "UserSelect" track type is resolved through the caller's flag.
' The string-valued per-function limits of V62 are folded into the V322 boolean enable flags and,
' for the public user, into print and send permissions. ConvertItem fills dest in place and
' returns it, and ConvertList converts one Active Directory domain entry for each list element.
Namespace V62toV322.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' source and every nested part that is read here must be non-null, because they are
    ''' dereferenced without checks. Because dest is ByRef, a freshly created setting is also handed
    ''' back through the caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV322.Device.UserAuth.CAuthSetting
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.CAuthSetting()
        End If

        ' dInstance and dest refer to the same object, so the later writes made through dest land
        ' on the settings being built here.
        Dim dInstance As DataObjectV322.Device.UserAuth.CAuthSetting = dest

        With dInstance.CommonMode
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        With dInstance.AuthMode
            ' A source AuthType of "DeviceAndServer" takes whatever DefaultAuthType holds, and
            ' "DeviceAndExtServer" always yields "Device". Any other value is copied as is.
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
                ' A new list replaces any existing one, so entries already present in a passed-in
                ' dest are discarded before the source entries are appended in index order. An
                ' empty source list leaves the new list empty.
                .ActiveDirectoryDomainInfoList = New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                Dim i As Integer
                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    .ActiveDirectoryDomainInfoList.Add(DataConvertV62.UnityToUnity.V62toV322.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                Next
                With .FunctionLimit
                    ' These first five copies are provisional. The block below overwrites
                    ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                    ' IsEnableFaxSend from the string fields, so only Box, address manual input
                    ' and scan-to-USB keep the copied value.
                    .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Only the exact string "Off" disables a function. Any other value enables
                        ' it, including an empty string or Nothing, which VB compares as empty.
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

        With dInstance.TrackMode
            .TrackType = source.TrackMode.TrackType
            ' With IsNeedTrack True, "UserSelect" becomes "OnWithUserAuthentication"; with it
            ' False, "UserSelect" becomes "None". Other track types pass through unchanged.
            If .TrackType = "UserSelect" Then
                If IsNeedTrack = True Then
                    .TrackType = "OnWithUserAuthentication"
                Else
                    .TrackType = "None"
                End If
            End If
        End With

        With dInstance.PublicUserSetting
            .AuthNo = source.PublicUserSetting.AuthNo
            .UserType = source.PublicUserSetting.UserType
            .Address = source.PublicUserSetting.Address
            .UserName = source.PublicUserSetting.UserName
            .OverWritePassword = source.PublicUserSetting.OverWritePassword
            .Password = source.PublicUserSetting.Password
            .TargetTrackType = source.PublicUserSetting.TargetTrackType
            .TrackID = source.PublicUserSetting.TrackID
            .TrackName = source.PublicUserSetting.TrackName

            With .TotalPrint
                .Limit = source.PublicUserSetting.TotalPrint.Limit
                .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
            End With
            With .BwPrint
                .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                ' The IsPrint values copied here and ColorSend.IsSend below are provisional,
                ' because they are recomputed from the function limit strings at the end of this
                ' block.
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
                ' As in the server setting, the five functions that have string limits are
                ' overwritten below, so only the last three copies here stay in effect.
                .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend

                .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                With source.PublicUserSetting.FunctionLimit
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

                    ' Print, print-send and copy together decide the public user's print
                    ' permissions, and "All" in any of them takes precedence over "BlackOnly". For
                    ' example, EnablePrint2 "BlackOnly", EnablePrintSend2 "All" and EnableCopy2
                    ' "Off" allow both colour and black-and-white printing. "BlackOnly", "Off",
                    ' "Off" leaves only black-and-white on. Any mix without "All" or "BlackOnly"
                    ' turns both off.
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
                    ' Sending stays allowed unless both scan and fax send are exactly "Off". For
                    ' example, scan "Off" with fax "All" still sets IsSend True.
                    If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If

                End With
            End With
        End With
        ' dest is returned as well as updated through the ByRef parameter, so callers may use
        ' either.
        Return dest
    End Function

    ''' <summary>
    ''' Copies Index, Entry and the domain name into a new V322 entry. source must not be Nothing,
    ''' because it is read without a check.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim retItem As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With retItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return retItem
    End Function
End Class
End Namespace
