' Converts the user authentication settings from the V61 model to the V66 model. ConvertItem
' copies the common mode, authentication mode, server setting, track mode and public user blocks
' into the destination, and calls ConvertList once per Active Directory domain entry to build the
' V66 domain list. Most fields pass through unchanged, but ConvertItem rewrites the authentication
' type, five server function-limit flags and the track type by fixed rules. The caller's
' IsNeedTrack argument only affects how a "UserSelect" track type is resolved.
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V61toV66.UserAuth
Public Class CAuthSetting

    'Convert Function
    'DataObjectV61.Device.UserAuth.CAuthSetting => DataObjectV66.Device.UserAuth.CAuthSetting
    ''' <summary>
    ''' Convert UserAuthSetting data
    ''' </summary>
    ''' <param name="source">source data</param>
    ''' <param name="dest">destination data</param>
    ''' <returns>CAuthSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting, _
                                        ByVal IsNeedTrack As Boolean) As DataObjectV66.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' A Nothing dest is replaced by a new setting that also reaches the caller through the
        ' ByRef parameter. Otherwise the given object is updated in place, and its nested blocks
        ' are expected to exist already.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.CAuthSetting()
        End If
        With dest

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' The combined value "DeviceAndServer" is not carried over; whatever
                ' DefaultAuthType holds in the source becomes the V66 AuthType instead. Any other
                ' AuthType is copied as it is.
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

                    ' The domain list is always replaced by a new one and refilled in source
                    ' order, so an empty V61 list gives an empty V66 list and any entries already
                    ' in dest are dropped.
                    .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    With .FunctionLimit
                        ' Of these flags, the ones for print, scan, print-send, copy and fax-send
                        ' are overwritten below by the string-based rules; the rest keep the
                        ' values copied here.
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
                        ' Inside this block the leading dot refers to the source limits, so
                        ' destination members must be named in full through dest.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each of these string settings gives False only when it equals "Off"
                            ' exactly; any other value, Nothing included, gives True. For example,
                            ' EnableCopy2 = "On" sets IsEnableCopy to True, whatever the V61
                            ' IsEnableCopy flag held.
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
                ' The type is copied first, and then only "UserSelect" is rewritten: it becomes
                ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise. Every
                ' other track type passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting
                ' Public user identity, password and tracking fields are copied without change.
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

                ' TotalPrint carries only a limit and its switch, while the black-and-white and
                ' colour blocks below also carry an IsPrint permission.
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

                ' Unlike the server function limits above, these values are copied directly, with
                ' no "Off" conversion.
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
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With
            End With
        End With

        Return dest
    End Function

    'Convert Function
    'DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo => DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    ''' <summary>
    ''' Convert Server Environment Setting LIST
    ''' </summary>
    ''' <param name="source">source data</param>
    ''' <returns>CActiveDirectoryDomainInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Each call builds a fresh V66 entry; Index is copied from the source rather than
        ' recomputed from the entry's place in the list.
        Dim ServerEnvironmentSetting As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With ServerEnvironmentSetting
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return ServerEnvironmentSetting
    End Function

End Class
End Namespace
