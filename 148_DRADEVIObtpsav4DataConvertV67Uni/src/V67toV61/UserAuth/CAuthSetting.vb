' Converts V67 user-authentication settings into V61 ones. ConvertItem fills a V61 setting section
' by section, using the caller's object or a new one when that is Nothing. The sections are common
' mode, auth mode with server settings and a rebuilt Active Directory domain list, track mode, and
' the public user. Along the way it remaps values: DeviceAndExtServer becomes Device, V67 string
' function limits decide the server boolean flags, and a UserSelect track type resolves from
' IsNeedTrack. ConvertList copies one domain entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports SrcClass = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DestClass = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV61.Common
Imports System.Reflection.MemberInfo

Namespace V67toV61.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef, so a caller variable holding Nothing receives the new object as well as the
    ''' return value. A literal Nothing, as CConvertDevice passes, only yields the return value.
    ''' source and every nested section read below must be non-null.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As SrcClass, ByRef dest As DestClass, ByVal IsNeedTrack As Boolean) As DestClass
        ' i is used only as the index over the Active Directory domain list.
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DestClass()
        End If

        ' Inside these nested With blocks a leading dot refers to the innermost object. The dest
        ' sections they name (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
        ' PublicUserSetting) are never created here, so they must already exist on dest.
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' Only DeviceAndExtServer is rewritten, e.g. "DeviceAndExtServer" becomes
                ' "Device"; DeviceAndServer and every other value pass through unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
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
                    ' The domain list is replaced by a fresh list, so entries already on a
                    ' passed-in dest are dropped rather than merged. Source entries are converted
                    ' in index order, and an empty source list leaves an empty list.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit
                        ' For print, print-send, copy, scan and fax-send, these boolean copies are
                        ' overwritten by the checks below, so the V67 string values decide the
                        ' final result.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        ' This With now names the source block, so the targets below are written
                        ' out in full through dest.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string "Off" gives False; any other value, e.g.
                            ' "All", gives True. Nothing also gives True, because VB string
                            ' equality treats it as an empty string.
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
                ' The type is copied first, then UserSelect is replaced; every other track type
                ' passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                '【PSを使う場合】トラック機能を[UserSelect]とした場合
                If .TrackType = "UserSelect" Then
                    ' e.g. UserSelect with IsNeedTrack True becomes OnWithUserAuthentication; with
                    ' False it becomes None. CConvertDevice takes this flag from
                    ' BulkFunctionConvertUserSelect.
                    If IsNeedTrack = True Then
                        'トラック機能を利用する
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        'トラック機能を利用しない
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting
                ' The password and the nested TotalPrint, BwPrint, ColorPrint and ColorSend
                ' members are written without being created, so they must already exist on dest;
                ' ColorSend carries only IsSend.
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
                .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
                .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                ' 機能別制限設定値
                With .FunctionLimit
                    ' Unlike the server function limits, the public user limits are copied as they
                    ' are, with no "Off" check.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                End With
            End With

        End With
        ' The returned object is the same instance now held in dest.
        Return dest
    End Function

    ''' <summary>
    ''' ConvertList builds a new V61 entry and copies Index, Entry and the domain name; source must
    ''' be non-null.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As SrcParam.CActiveDirectoryDomainInfo) As DestParam.CActiveDirectoryDomainInfo
        Dim dest As New DestParam.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

End Class
End Namespace
