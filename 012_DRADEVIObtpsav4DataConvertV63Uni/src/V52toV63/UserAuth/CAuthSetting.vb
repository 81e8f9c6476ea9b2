' Converts a V52 user-authentication setting into the V63 form. It covers the common mode, the
' authentication mode with its server settings and function limits, the track mode and the
' public-user setting. ConvertItem fills a caller-supplied or newly created dest in place and uses
' ConvertList for each Active Directory domain entry. Most fields copy straight across, but three
' kinds of value are rewritten on the way: a DeviceAndServer auth type, five server function
' limits driven by string flags, and a UserSelect track type resolved by IsNeedTrack.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common

Namespace V52toV63.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV63.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            ' A caller passing Nothing receives the new object through the ByRef too; every nested
            ' block below is filled in place on dest, so those sub-objects must already exist.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CAuthSetting
            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    ' V63 gets the source's DefaultAuthType in place of DeviceAndServer; for any
                    ' other auth type the value is copied unchanged. The match is an exact,
                    ' case-sensitive string comparison.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'ServerSetting
                    'NDS追加対応
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ' The NDS tree and context are copied alongside the Active Directory and
                        ' NTLM domain fields, whatever the server type.
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoList 
                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' A new list is always assigned, so entries already on dest are dropped;
                        ' each source entry is converted by ConvertList and appended in order, and
                        ' the source list must not be Nothing.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            ' These copies are provisional for print, scan, print-send, copy and
                            ' fax-send: the block below overwrites those five from the string
                            ' flags. The other seven stay as copied.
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

                            'Print等の設定がdebug(off)の設定を継承しないよう
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string "Off" gives False; any other value,
                                ' including "off" or Nothing, gives True. For example,
                                ' EnablePrint2 = "On" with source IsEnablePrint False still yields
                                ' IsEnablePrint True.
                                If .EnablePrint2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                If .EnablePrintSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                If .EnableCopy2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                If .EnableScan2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                If .EnableFaxSend2 = "Off" Then dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Else dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End With

                        End With
                        'NDS追加対応ここまで
                    End With

                End With

                'TrackMode()
                With .TrackMode
                    ' The track type is copied first and then checked on dest, so only UserSelect
                    ' is replaced: IsNeedTrack True gives OnWithUserAuthentication, False gives
                    ' None, and every other type passes through.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        .TrackType = If(IsNeedTrack, "OnWithUserAuthentication", "None")
                    End If
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user fields, including the password and limits, are copied unchanged
                    ' into the nested objects dest already holds.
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
                        ' Unlike the server-side limits above, these values are copied straight
                        ' across with no mapping from "Off".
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
            Return dest
        End Function

        ''' <summary>
        ''' V52.ActiveDirectoryDomainInfoをV63.ActiveDirectoryDomainInfoに変換
        ''' </summary>
        ''' <param name="source">V52.ActiveDirectoryDomainInfo</param>
        ''' <returns>V63.ActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always a new object, so the V63 list shares no entries with the V52 one; index,
            ' entry and domain are copied as they are.
            Dim dest As New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
