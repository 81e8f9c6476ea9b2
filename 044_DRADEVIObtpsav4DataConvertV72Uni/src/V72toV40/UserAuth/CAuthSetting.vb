' Converts V72 user-authentication settings into V40 form. ConvertItem copies the common mode, the
' auth mode with its server settings, the track mode and the public-user settings into a
' destination it creates when given Nothing. ConvertList converts one Active Directory domain
' entry for the loop that rebuilds the domain list. Where V40 has no match for a V72 choice, the
' code maps it. Combined authentication types collapse to a single type, and "UserSelect" tracking
' becomes on or none according to the caller's flag. The V72 string-valued function limits
' override the boolean ones and also set the public user's print and send permissions.
Namespace V72toV40.UserAuth
Public Class CAuthSetting

#Region "For DataConvert Pto P"

    ''' <summary>
    ''' IsNeedTrack is used only to resolve the "UserSelect" track type. Nested objects on dest are
    ''' written in place, so they must already exist, and every nested source member is read without
    ''' a Nothing check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DataObjectV40.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' New
        If dest Is Nothing Then
            dest = New DataObjectV40.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' AuthMode
            With .AuthMode
                'Add for MB-1299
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
                ' AuthMode - ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced with a new list and refilled entry by entry in
                    ' source order. Any entries already on dest are discarded, and an empty source
                    ' list leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next


                    ' AuthMode - ServerSetting - FunctionLimit
                    With .FunctionLimit
                        ' Of these booleans, print, scan, print-send, copy and fax-send are
                        ' overwritten just below from the string flags. Only box, USB scan and
                        ' manual address input keep the copied value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        'Add for MB-1299
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' A string flag turns its function off only when it is exactly "Off".
                            ' Any other value, such as "All" or "BlackOnly", turns it on.
                            If .EnablePrint2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            If .EnablePrintSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            If .EnableCopy2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            If .EnableScan2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            If .EnableFaxSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End With
                    End With
                End With
            End With

            ' TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' Only "UserSelect" is remapped: it becomes "OnWithUserAuthentication" when
                ' IsNeedTrack is True and "None" when it is False. All other track types pass
                ' through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '----------------------------------------------------------------
            ' PublicUserSetting
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The overwrite flag and the password are copied as they are, unchanged.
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
                    ' This IsPrint value is overwritten further down from the string flags;
                    ' IsLimitOn and Limit keep the copied values.
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    ' As with black-and-white, colour IsPrint is replaced below by the string-flag
                    ' mapping.
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                ' Replaced below by the scan and fax-send rule, so the copied value never
                ' survives.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                ' PublicUserSetting - FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'Add for MB-1299
                    With source.PublicUserSetting.FunctionLimit
                        ' Same "Off"-only rule as in the server function limit, applied to the
                        ' public user's flags.
                        If .EnablePrint2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        If .EnablePrintSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        If .EnableCopy2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False Else dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        If .EnableScan2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableScan = False Else dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        If .EnableFaxSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True

                        ' "All" is checked first: if print, print-send or copy is "All", both
                        ' colour and black-and-white are allowed. Otherwise any "BlackOnly" allows
                        ' black-and-white only, and otherwise both are off. For example, print
                        ' "BlackOnly" with copy "All" turns both on. Scan and fax-send play no
                        ' part here.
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

                        ' Sending is allowed unless both scan and fax send are "Off". For example,
                        ' scan "Off" with fax send "All" gives IsSend True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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
    ''' Converts a single domain entry, not a list, always into a new object so the rebuilt list
    ''' shares nothing with the source. Index, Entry and the domain name are copied unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
    ) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return dest
    End Function

#End Region

End Class
End Namespace
