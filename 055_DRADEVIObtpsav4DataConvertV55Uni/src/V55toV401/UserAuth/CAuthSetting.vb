' Converts V55 user authentication settings into the V401 model. ConvertItem fills or creates the
' destination and copies the common mode, the auth mode with its server and domain settings, the
' track mode and the public user profile. It calls ConvertList once for each domain entry. Several
' values are not copied straight across: two combined auth types are remapped, the string function
' limits ("Off", "BlackOnly", "All") overwrite the boolean flags copied just before them, and
' IsNeedTrack settles a user-selected track type. Order matters, because the string-based writes
' must come after the plain copies they override.
Imports v4_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports v401_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth


Namespace V55toV401.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef and created when Nothing, so the caller's variable sees the new object. Nested
    ''' parts such as CommonMode and ServerSetting are written in place, not replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4_UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) _
                               As DataObjectV401.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV401.Device.UserAuth.CAuthSetting()
        End If

        With dest
            With .CommonMode
                ' The common mode fields are copied unchanged and do not depend on the auth type.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' Combined modes are reduced to one type. "DeviceAndServer" takes whatever the
                ' source's DefaultAuthType holds, "DeviceAndExtServer" becomes "Device", and any
                ' other value is copied unchanged.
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
                    ' The domain list is replaced by a new one, so entries already in dest are
                    ' dropped. Each source entry is converted by ConvertList and appended in index
                    ' order, and an empty source list leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next
                    With .FunctionLimit
                        ' For print, scan, print-send, copy and fax-send these plain copies are
                        ' provisional, because the string checks below overwrite them. Only Box,
                        ' ScanToUsb and AddressManualInput keep the copied values.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = _
                                source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string "Off" disables a function, and any other value
                            ' enables it. For example, EnableCopy2 = "BlackOnly" gives
                            ' IsEnableCopy = True.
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

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' IsNeedTrack decides only a "UserSelect" track type: True gives
                ' "OnWithUserAuthentication" and False gives "None". Every other track type passes
                ' through as copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied unchanged,
                ' OverWritePassword included.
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
                    ' The IsPrint values copied here for black-and-white and colour are
                    ' overwritten further down from the string limits, so only IsLimitOn and Limit
                    ' survive as copied.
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
                    ' As in the server setting, five of these booleans are provisional and are
                    ' replaced by the string checks below.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = _
                            source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    With source.PublicUserSetting.FunctionLimit
                        ' Same rule as for the server limits: "Off" disables, and anything else
                        ' enables.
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
                        ' Colour and black-and-white printing are derived from print, print-send
                        ' and copy together, checked in order. Any "All" enables both; failing
                        ' that, any "BlackOnly" enables black-and-white only; otherwise both are
                        ' off. For example, Print "BlackOnly" with Copy "All" gives both True
                        ' because the "All" test runs first, and all three "Off" gives both False.
                        If .EnablePrint2 = "All" _
                          OrElse .EnablePrintSend2 = "All" _
                          OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" _
                          OrElse .EnablePrintSend2 = "BlackOnly" _
                          OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour sending is turned off unless scan or fax is "All". For
                        ' example, Scan "Off" with FaxSend "All" still gives True.
                        If .EnableScan2 <> "All" _
                          AndAlso .EnableFaxSend2 <> "All" Then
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
    ''' Returns a new object on each call with Index, Entry and the domain name copied.
    ''' </summary>
    Public Shared Function ConvertList(ByVal _
             source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
             As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim O As New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With O
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return O
    End Function

End Class
End Namespace
