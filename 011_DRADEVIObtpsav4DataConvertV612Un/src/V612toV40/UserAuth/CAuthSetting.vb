' Converts the V612 user-authentication setting into its V40 form. ConvertItem fills a
' caller-supplied or new V40 object in four parts: common mode, auth mode with its server
' settings, track mode and public-user setting. ConvertList turns each Active Directory domain
' entry into a new V40 entry. The V612 mode values that V40 cannot hold are resolved to V40
' values: DeviceAndServer, DeviceAndExtServer, UserSelect, and the string-valued "2" function
' limits. The IsNeedTrack flag passed in by the caller decides how UserSelect tracking is
' resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V612toV40.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Most fields are copied directly. Within each function-limit block, the boolean flags are
        ''' copied first and then some of them are overwritten from the V612 string fields. Because
        ''' of this order, the string fields win for print, print-send, copy, scan and fax-send.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV612.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting, _
        ByVal IsNeedTrack As Boolean) As DataObjectV40.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' dest is ByRef, so a new setting created here is also stored in the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.CAuthSetting
            End If

            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'Auth Method
                With .AuthMode
                    'Auth Type
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' DeviceAndServer takes the source's DefaultAuthType instead. For example,
                        ' a DefaultAuthType of Device yields Device. DeviceAndExtServer always
                        ' becomes Device, and every other value is copied verbatim.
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
                        'Server Type setting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any existing domain list, so repeated conversions do
                        ' not accumulate entries. An empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'Server Type setting Function Limit
                        With .FunctionLimit
                            ' These boolean copies are provisional for print, scan, print-send,
                            ' copy and fax-send, which are recomputed below. Box, scan-to-USB and
                            ' manual address input keep the copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            ' C80 for RC1
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'Function Limit
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' The With now refers to the source, so dest is reached by its
                                ' full path. Only the exact string Off disables a function. Any
                                ' other value, including BlackOnly, All or an empty string,
                                ' enables it.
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
                    ' Copied first and then resolved. UserSelect becomes OnWithUserAuthentication
                    ' or None according to IsNeedTrack, and every other track type passes through
                    ' unchanged.
                    .TrackType = source.TrackMode.TrackType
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
                    ' The identity, password and track fields of the public user are copied as is.
                    ' OverWritePassword is carried over alongside Password without being applied
                    ' here.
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

                    'Total Print
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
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
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'FunctionLimit
                    With .FunctionLimit
                        ' As on the server side, these booleans are overwritten below by the
                        ' string limits, except box, manual address input and scan-to-USB.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        ' C80 for RC1
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'Function Limit
                        With source.PublicUserSetting.FunctionLimit
                            ' The Off rule is the same as in the server-setting block, applied to
                            ' the public user's flags.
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

                            ' The colour permissions copied earlier are replaced here. If any of
                            ' print, print-send or copy is All, both colour and black-and-white
                            ' printing are allowed. Otherwise BlackOnly in any of them allows only
                            ' black-and-white. For example, EnablePrint2 BlackOnly with
                            ' EnableCopy2 All gives both, because All is checked first.
                            If .EnablePrint2 = "All" OrElse _
                               .EnablePrintSend2 = "All" OrElse _
                               .EnableCopy2 = "All" Then
                                'B / W And Color
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                                   .EnablePrintSend2 = "BlackOnly" OrElse _
                                   .EnableCopy2 = "BlackOnly" Then
                                'B / W Only
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                'None (including other convert object)
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour sending is turned off only when both scan and fax-send are
                            ' Off. Scan Off with fax-send BlackOnly still yields True.
                            If .EnableScan2 = "Off" AndAlso _
                               .EnableFaxSend2 = "Off" Then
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
        ''' Called once per domain entry. Each call returns a new V40 entry with the index, entry
        ''' value and domain name copied unchanged.
        ''' </summary>
        Public Shared Function ConvertList( _
         ByVal source As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
         ) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
