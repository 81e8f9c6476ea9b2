' Converts a V70 user authentication setting into its V72 form. ConvertItem walks the common mode,
' the authentication mode with its server setting, the track mode and the public user setting. It
' copies most values directly but rewrites three things. A DeviceAndServer auth type becomes the
' source's default auth type, and five server function-limit flags are taken from string fields. A
' UserSelect track type is resolved with the caller's IsNeedTrack flag. ConvertList converts one
' Active Directory domain entry and is called once per source entry while ConvertItem rebuilds
' that list.
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72
Namespace V70toV72.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef: when it is Nothing, a new setting is created and stored back in the caller's
    ''' variable. Otherwise its existing sub-objects (CommonMode, AuthMode, TrackMode,
    ''' PublicUserSetting and their children) are written into in place, so they must already exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CAuthSetting _
                                , ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.CAuthSetting
        End If

        With dest

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' A DeviceAndServer value is replaced by the source's DefaultAuthType. For
                ' example, AuthType DeviceAndServer with DefaultAuthType X gives X, while any
                ' other AuthType is copied unchanged.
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
                    ' The list is replaced with a new one, so entries already on dest are
                    ' discarded. Each source entry is converted by ConvertList in source order,
                    ' and an empty source leaves the list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit
                        ' The five boolean copies for print, scan, print-send, copy and fax-send
                        ' are provisional: the block below overwrites them from the string fields,
                        ' so changing them here does not change the result.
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
                    End With

                    ' v1.xxx => v2.xxx
                    With source.AuthMode.ServerSetting.FunctionLimit
                        ' Only the exact string Off disables a function; any other value sets the
                        ' flag to True. This block must stay after the direct copies above, or the
                        ' string fields would no longer win.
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

            With .TrackMode
                ' The type is copied first and then rewritten when it is UserSelect.
                .TrackType = source.TrackMode.TrackType

                ' With IsNeedTrack True, UserSelect becomes OnWithUserAuthentication; with it
                ' False, UserSelect becomes None. Every other type passes through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' Public user fields, including the password, limits and track details, are copied
            ' unchanged into the existing V72 public user object.
            With .PublicUserSetting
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
                ' Only IsSend is carried over from ColorSend.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                ' Unlike the server function limit above, these public user function limits are
                ' copied as they are, without the Off string mapping.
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

    ''' <summary>
    ''' Converts a single domain entry into a new V72 object carrying the same index, entry and
    ''' domain name.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim Temp As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Temp = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Temp.Index = source.Index
        Temp.Entry = source.Entry
        Temp.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return Temp
    End Function

End Class
End Namespace
