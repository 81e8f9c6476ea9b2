' Converts the user authentication settings from V64 to V322. ConvertItem walks the common,
' authentication, track and public-user sections and copies most fields straight across. It
' rewrites values that the V322 side expresses differently: combined auth types are narrowed, the
' string-valued function limits (Off, All, BlackOnly) are folded into booleans and print/send
' permissions, and a user-selectable track mode is resolved with the caller's flag. ConvertList
' converts one Active Directory domain entry and is called once per entry while ConvertItem
' rebuilds the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V64toV322.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定のConvert
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV322.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        ' dest is ByRef, and a new setting is created when the caller passes Nothing; the nested
        ' sections written below (CommonMode, AuthMode, TrackMode, PublicUserSetting and their
        ' children) are filled in place, so they must already exist on dest.
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.CAuthSetting
        End If

        With dest
            'Common Mode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            'Auth Mode
            With .AuthMode

                ' Combined modes are narrowed: DeviceAndServer takes the source's DefaultAuthType
                ' instead, DeviceAndExtServer becomes Device, and any value not equal to these two
                ' strings is copied unchanged.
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
                'Server Setting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    'Active Directory Domain Info List
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next i
                    'Function Limit
                    With .FunctionLimit
                        ' For print, scan, print-send, copy and fax-send, the values copied here
                        ' are provisional, because the string fields below overwrite those five;
                        ' Box, address manual input and scan-to-USB keep these copied values.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        ' Inside this block the With target is the source limit, so destination
                        ' members have to be written through the full dest path.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each string limit maps to False only when it equals Off; All,
                            ' BlackOnly or any other text gives True. Visual Basic compares a
                            ' Nothing string as empty, so Nothing also yields True.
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

            'Track Mode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' UserSelect is resolved by the flag passed from the caller: True gives
                ' OnWithUserAuthentication and False gives None; other track types pass through
                ' unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            'Public User Setting
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The public user's password is copied unchanged.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                'Total Print
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'Black and White Print
                With .BwPrint
                    ' IsPrint here and in ColorPrint, and IsSend in ColorSend, are replaced later
                    ' from the function-limit strings, so only the limit fields copied in these
                    ' blocks keep their copied values.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'Color Print
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'Color Send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                'Function Limit
                With .FunctionLimit
                    ' As in the server section, the five booleans that have string counterparts
                    ' are overwritten below, and the other three keep these copies.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    With source.PublicUserSetting.FunctionLimit
                        ' Same Off-to-False mapping as for the server function limit.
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
                        ' Print permissions follow the strongest of the print, print-send and copy
                        ' limits. Any All enables both colour and black-and-white; otherwise any
                        ' BlackOnly enables black-and-white only; otherwise both are off. For
                        ' example, Print2 BlackOnly with Copy2 All gives both True, and Print2
                        ' BlackOnly with the other two Off gives only BwPrint.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" _
                                OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" _
                                OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour send is turned off only when both scan and fax send are Off, so
                        ' Scan2 Off with FaxSend2 BlackOnly still yields True.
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
    ''' List Convert
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       ) As CActiveDirectoryDomainInfo
        ' Each call builds and returns a new entry; source must not be Nothing because its fields
        ' are read directly.
        Dim dest As New CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

End Class
End Namespace
