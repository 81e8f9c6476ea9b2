' Converts V71 authentication settings into a new or supplied V34 object, copying most values and
' remapping a few. Two combined device-and-server auth types are remapped, and a UserSelect track
' type is resolved through the caller's IsNeedTrack flag. The V71 string-valued function limits,
' such as EnablePrint2, are turned into V34 booleans that override the plain copies made just
' before them. For the public user, the same strings also decide the colour and black-and-white
' print permissions and the colour send permission. ConvertList converts one Active Directory
' domain entry for the server setting's list.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth

Namespace V71toV34.UserAuth
    ''' <summary>
    ''' Converts V71 user authentication and tracking settings into V34 form. Some values are
    ''' remapped rather than copied.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' function convert V71 CAuthSetting to V34 CAuthSetting
        ''' </summary>
        ''' <param name="source">V71 CAuthSetting</param>
        ''' <param name="dest">V34 CAuthSetting</param>
        ''' <returns>V34 CAuthSetting</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' initial data
            If dest Is Nothing Then
                ' Callers such as DataDataToV34 pass Nothing and get a new object; a supplied
                ' object is filled in place.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' Auth Mode
                With .AuthMode
                    ' DeviceAndServer takes the source's DefaultAuthType instead,
                    ' DeviceAndExtServer becomes Device, and every other value is copied
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' These switches and the assigned user are copied as they are, even when
                    ' AuthType was remapped above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Server Setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new list that holds one
                        ' converted entry per source entry, in source order, so any entries
                        ' already on a supplied destination are discarded.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next i

                        ' Function Limit
                        With .FunctionLimit
                            ' These plain copies are provisional. The block that follows
                            ' overwrites print, scan, print-send, copy and fax-send, so only box,
                            ' scan-to-USB and manual address input keep the values copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With

                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each V71 string limit maps to True unless it is exactly Off. For
                            ' example, EnableCopy2 = BlackOnly gives IsEnableCopy True, because
                            ' this server-setting conversion has nowhere to record the black-only
                            ' restriction.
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

                'Track Mode
                With .TrackMode
                    ' The track type is copied first, and only the UserSelect value is rewritten
                    ' below, so any other type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    'Track User
                    If .TrackType = "UserSelect" Then
                        ' With IsNeedTrack True, UserSelect becomes OnWithUserAuthentication; with
                        ' False it becomes None.
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With


                ' Public User Setting
                With .PublicUserSetting
                    ' The identity, password and track fields are copied unchanged, and the
                    ' password is copied whatever OverWritePassword holds.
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
                    ' The IsPrint values copied into BwPrint and ColorPrint, and ColorSend.IsSend
                    ' below, are all replaced later from the string limits. Only the limit values
                    ' and limit switches survive from these copies.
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

                    ' As for the server setting, five of these booleans are provisional and are
                    ' overwritten from the matching string limits next.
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
                        ' The same rule as for the server setting applies here: any value other
                        ' than Off enables the function.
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

                        ' Print permission follows the most permissive of print, print-send and
                        ' copy. Any All enables both colour and black-and-white; otherwise any
                        ' BlackOnly enables black-and-white only; otherwise both are disabled. For
                        ' example, EnablePrint2 = Off, EnablePrintSend2 = BlackOnly and
                        ' EnableCopy2 = All gives both True, because All is checked first.
                        If .EnablePrint2 = "All" OrElse _
                           .EnablePrintSend2 = "All" OrElse _
                           .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            If .EnablePrint2 = "BlackOnly" OrElse _
                           .EnablePrintSend2 = "BlackOnly" OrElse _
                           .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                        End If

                        ' Colour send is disabled only when both scan and fax send are exactly
                        ' Off, and any other combination sets IsSend True. This rule is looser
                        ' than the All-only rule in CTrack.ConvertTrackSetting.
                        If .EnableScan2 = "Off" AndAlso _
                           .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
            ' The same object held in dest is returned, so the caller's ByRef variable and the
            ' return value refer to one object.
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Always builds a new entry; Index, Entry and the domain name are copied unchanged, so
            ' the result keeps the source's numbering.
            ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ConvertList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
        End Function

    End Class
End Namespace
