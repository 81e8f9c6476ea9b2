' Converts V65 user authentication settings to the V66 model. ConvertItem fills or creates the
' destination and copies the common mode, the authentication mode with its server settings, the
' track mode and the public user settings. Along the way it makes three translations: a combined
' DeviceAndServer auth type falls back to the default auth type, five server function-limit flags
' are re-derived from their string counterparts, and a UserSelect track type is resolved by the
' IsNeedTrack argument. ConvertList converts one Active Directory domain entry and is called once
' per source entry while the domain list is rebuilt. Every nested source member is read without a
' null check and must be present.
Imports System
Imports DRADEVIO.bt.psa.v4
Namespace V65toV66.UserAuth

Public Class CAuthSetting

    ''' -----------------------------------------------------------------------------
    ''' Function	 :	ConvertItem
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   オブジェクトの作成を行う
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="IsNeedTrack">部門管理を行うかどうか</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV66.Device.UserAuth.CAuthSetting
        ' This is the loop index for rebuilding the Active Directory domain list below.
        Dim Count1 As Integer = 0
        ' dest is ByRef, so a Nothing argument is replaced by a new setting that the caller
        ' receives as well as the return value. An existing object is overwritten in place.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.CAuthSetting
        End If

        With dest

            '共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証設定
            With .AuthMode
                ' The V65 combined DeviceAndServer type is not carried over as is; the source's
                ' DefaultAuthType is used instead. For example, AuthType "DeviceAndServer" yields
                ' whatever DefaultAuthType holds, while any other AuthType is copied unchanged.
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
                    ' The domain list is always replaced with a new one rather than merged, so
                    ' entries already in dest are dropped. Each source entry is converted by
                    ' ConvertList and appended in source order, and an empty source list leaves
                    ' the new list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For Count1 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Count1)))
                    Next

                    ' All fourteen flags are first copied directly. The print, print-send, copy,
                    ' scan and fax-send flags are then set again from the string fields below, so
                    ' for those five the string fields decide the final value.
                    With .FunctionLimit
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
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        ' Inside this block the With target is the source, so every write has to
                        ' name dest in full. Each string flag maps exactly "Off" to False and any
                        ' other value to True. For example, EnableCopy2 = "Off" gives IsEnableCopy
                        ' False even when the source's IsEnableCopy was True.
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

            '部門設定
            With .TrackMode
                ' The V65 track type is copied first and then read back from dest. UserSelect is
                ' resolved here: IsNeedTrack True gives "OnWithUserAuthentication" and False gives
                ' "None". Every other type passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'パブリック ユーザ-設定
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied verbatim, with
                ' no translation between versions.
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

                'トータル印刷
                With .TotalPrint
                    ' The total, black-and-white and color print limits are copied as pairs of
                    ' limit value and on flag. The black-and-white and color parts also carry
                    ' their print-permitted flag.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                '白黒
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'カラー
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '白黒減色送信設定
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With


                'FunctionLimit
                With .FunctionLimit
                    ' The public user's function limits are copied as they stand. The
                    ' "Off"-to-boolean mapping applied to the server function limits above is not
                    ' applied here.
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
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With

            End With

        End With

        Return dest

    End Function

    ''' -----------------------------------------------------------------------------
    ''' Function	 :	ConvertList
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   オブジェクトの作成を行う
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Builds a new V66 domain entry from one V65 entry, copying its index, entry value and
        ' domain name. source must not be Nothing.
        Dim dest As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With
        Return dest
    End Function

End Class
End Namespace
