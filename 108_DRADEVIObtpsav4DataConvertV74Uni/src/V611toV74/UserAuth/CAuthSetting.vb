' Converts a V611 user authentication setting into V74 form. ConvertItem copies the common mode,
' the authentication mode with its server setting and function limits, the track mode and the
' public user setting. It changes only the values whose meaning differs: a "DeviceAndServer" auth
' type is replaced by the default auth type, the server's string on/off limits override the
' boolean ones, and a "UserSelect" track type is resolved using IsNeedTrack. ConvertList converts
' a single Active Directory domain entry and is called once per entry. The source and its nested
' parts are read without null checks.
#Region "Imports"

Imports System.Collections.Generic
Imports v611Object = DRADEVIO.bt.psa.v4.DataObjectV611
Imports v74Object = DRADEVIO.bt.psa.v4.DataObjectV74
Imports v74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports NextObject = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

#End Region

Namespace V611toV74.UserAuth
    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region "Convert"

        ''' <summary>
        ''' ConvertAuthSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v611Object.Device.UserAuth.CAuthSetting,
                                           ByRef dest As NextObject.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean) As NextObject.CAuthSetting
            ' Loop index for the Active Directory domain list below.
            Dim i As Integer = 0
            ' A null dest is replaced by a new object and, being ByRef, handed back to the caller;
            ' an existing one is updated in place.
            If dest Is Nothing Then
                dest = New NextObject.CAuthSetting
            End If

            With dest
                ' CommonMode, AuthMode and the other sections are written into sub-objects the
                ' destination must already hold.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' The combined mode is replaced: a source with AuthType "DeviceAndServer" ends
                    ' up with whatever its DefaultAuthType holds, while any other AuthType is
                    ' copied unchanged.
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

                        ' The domain list is always replaced by a new one, so entries already in
                        ' an existing dest are dropped; an empty source list gives an empty list.
                        .ActiveDirectoryDomainInfoList = New NextObject.Parameter.CActiveDirectoryDomainInfoList()
                        ' Each entry is converted by ConvertList and added in source order, so
                        ' index positions match.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        With .FunctionLimit
                            ' The boolean copies for print, scan, print-send, copy and fax-send
                            ' are provisional, because the block further down overwrites them from
                            ' the source's string fields.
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

                            'Add FileUpload, FileDownload
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' Inside this With, a leading dot refers to the source FunctionLimit,
                            ' so the destination is reached through its full dest path. Only the
                            ' exact string "Off" gives False; any other value, such as "On", gives
                            ' True. As a result, the earlier boolean copy never survives for these
                            ' five functions.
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

                With .TrackMode
                    ' The track type is copied first and then rewritten only when it is
                    ' "UserSelect".
                    .TrackType = source.TrackMode.TrackType

                    ' "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is True and
                    ' "None" when it is False; every other track type passes through unchanged.
                    If (.TrackType = "UserSelect") Then
                        '>>> 2019/09/11 Incorporate V611's Access Limit Function
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                        '<<< 2019/09/11
                    End If
                End With

                With .PublicUserSetting
                    ' Public user identity, password and track fields are copied without any
                    ' transformation.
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
                    ' Print limits and their on/off flags are copied as is, with no range checks
                    ' on Limit.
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
                    ' Only IsSend is carried over from ColorSend.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    ' Unlike the server function limits, these Enable values are copied directly,
                    ' with no "Off" translation.
                    With .FunctionLimit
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
                        'Add FileUpload, FileDownload
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert the activeDirectoryDomain list
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v611Object.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As NextObject.Parameter.CActiveDirectoryDomainInfo

            ' Each call creates a new V74 entry holding Index, Entry and the domain name; the
            ' source entry must not be null.
            Dim mActiveDirectoryDomainInfo As New NextObject.Parameter.CActiveDirectoryDomainInfo
            mActiveDirectoryDomainInfo.Index = source.Index
            mActiveDirectoryDomainInfo.Entry = source.Entry
            mActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return mActiveDirectoryDomainInfo
        End Function

#End Region
    End Class

End Namespace
