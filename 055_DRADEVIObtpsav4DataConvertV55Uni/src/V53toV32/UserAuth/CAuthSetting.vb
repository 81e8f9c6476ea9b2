' Converts a V53 user-authentication setting into the V32 model. ConvertItem works through the
' common mode, the authentication mode with its server setting, the track mode and the public user
' setting. Most values are copied unchanged, but some are translated: combined device-and-server
' authentication types, the NdsOverTcpIp server type and the UserSelect track type. The V53
' string-valued function limits also override the V32 Boolean flags. ConvertList converts one
' Active Directory domain entry and is called once per entry while the domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine 
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine 
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common 
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace V53toV32.UserAuth
Public Class CAuthSetting

    '----------------------------------------------------------------------
    ' method :  ConvertItem
    ' purpose : Convert Authentication object
    '----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As _
                DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                             ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
        ' Loop index for rebuilding the Active Directory domain list further down.
        Dim i As Integer = 0
        ' A Nothing destination is replaced with a new setting, which the caller's ByRef variable
        ' also receives. A non-Nothing one is updated in place. Its sub-objects, apart from the
        ' domain list, are written into rather than replaced, so they must already exist.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
        ' CommonMode
        With dest
            ' Limit action and the two no-authentication switches are copied unchanged into dest's
            ' existing CommonMode.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            ' AuthMode
            With .AuthMode
                ' DeviceAndServer falls back to the source's DefaultAuthType, DeviceAndExtServer
                ' becomes Device, and every other value passes through unchanged. For example,
                ' AuthType DeviceAndServer with DefaultAuthType Device yields Device.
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
                ' config ->1-8-5
                With .ServerSetting
                    ' NdsOverTcpIp is written to V32 as Nds; every other server type is copied as
                    ' it is.
                    If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                        .ServerType = "Nds"
                    Else
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                    End If
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    ' DefaultActiveDirectoryDomain
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The list was just replaced by a new one, so any entries dest held before are
                    ' dropped. It is refilled in source order, each entry through ConvertList, and
                    ' zero source entries leave it empty.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next
                    ' FunctionLimit
                    With .FunctionLimit
                        ' For print, scan, print-send, copy and fax-send these Boolean copies are
                        ' overwritten by the string fields below. Only IsEnableBox and
                        ' IsEnableScanToUsb keep the Boolean source values.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        'add 2012.05.25  start

                        With source.AuthMode.ServerSetting.FunctionLimit

                            ' Inside this With the leading dot refers to the source limits, so the
                            ' destination is spelled out in full. Only the exact string Off
                            ' disables a function; any other value enables it. For example,
                            ' EnableCopy2 = BlackOnly gives IsEnableCopy True.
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

                        'add 2012.05.25 end

                    End With

                End With
            End With
            ' trackmode
            With .TrackMode
                ' The track type is copied first and rewritten only when it is UserSelect. It then
                ' becomes OnWithUserAuthentication when IsNeedTrack is True and None otherwise,
                ' and every other track type passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                ' 対応：Bug-236 (Request-219)        2009.03.10
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            ' PublicUserSetting    2011.11.07 Copy from 4.3.6
            With .PublicUserSetting
                ' The public user's identity, password and tracking fields are copied unchanged.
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
                    ' The Limit and IsLimitOn values copied in these blocks stay as they are. The
                    ' IsPrint and IsSend values copied here are recomputed from the string limits
                    ' further down.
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
                With .FunctionLimit
                    ' As with the server function limits, the five string-backed flags below
                    ' replace these Boolean copies, while IsEnableBox and IsEnableScanToUsb keep
                    ' them.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'add 2012.05.25  start
                    With source.PublicUserSetting.FunctionLimit
                        ' This applies the same Off-only rule as the server setting to the public
                        ' user's limits. dest is spelled out because the dot refers to the source
                        ' here.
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

                        ' Print permission is derived from the print, print-send and copy strings,
                        ' and All takes precedence over BlackOnly. Any All enables both colour and
                        ' black-and-white; otherwise any BlackOnly enables only black-and-white;
                        ' otherwise both are disabled. For example, EnablePrint2 = BlackOnly with
                        ' EnableCopy2 = All gives both True, and all three Off gives both False.
                        If .EnablePrint2 = "All" OrElse _
                                .EnablePrintSend2 = "All" OrElse _
                                    .EnableCopy2 = "All" Then

                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                            .EnablePrintSend2 = "BlackOnly" OrElse _
                                .EnableCopy2 = "BlackOnly" Then

                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour sending is turned off only when both scan and fax send are Off.
                        ' Any other value in either one turns IsSend on.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With
                    'add 2012.05.25  end

                End With
            End With    'end modify
        End With

        ' This returns the same object that the ByRef dest now refers to, so callers may use
        ' either one.
        Return dest
    End Function

    ''' <summary>
    ''' Copies one domain entry's index, entry flag and domain name into a new V32 object.
    ''' ConvertItem calls it once per entry while rebuilding the domain list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As _
                DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objSetting As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With objSetting
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return objSetting
    End Function

End Class
End Namespace
