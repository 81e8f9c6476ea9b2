' Translates V67 user-authentication settings into their V52 form. ConvertItem walks the common
' mode, the authentication mode with its server setting and function limits, the track mode and
' the public-user setting. It copies most values directly and rewrites the few that V52 expresses
' differently: the external-server auth type, string-valued enable flags reduced to booleans, and
' the UserSelect track type. ConvertList copies one Active Directory domain entry, and ConvertItem
' calls it for each element of the domain list. Every nested source section is dereferenced
' without a check, so all of them must be present.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V67toV52.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Converts V67 authentication settings into the V52 shape. When dest is Nothing a new object
    ''' is created, handed back through ByRef, and also returned. IsNeedTrack decides what a
    ''' "UserSelect" track type becomes, since that value is rewritten below.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting, _
                                      ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting

        Dim intCount As Integer = 0

        ' When the caller supplies dest, it is filled in place, so any V52 field not assigned
        ' below keeps its existing value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
        End If

        ' The nested sections of dest are written into but never created, so they must already
        ' exist; only the domain list is replaced.
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With


            With .AuthMode

                ' For example, DeviceAndExtServer becomes Device, while DeviceAndServer and every
                ' other value pass through unchanged, so the first and last branches give the same
                ' result.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' The remaining authentication-mode fields are copied unchanged, whatever AuthType
                ' became.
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
                    ' A new list is assigned before filling, so entries already on a reused dest
                    ' are dropped rather than appended to.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' When Count is zero, the range 0 To -1 runs no iterations and the list stays
                    ' empty.
                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount)))
                    Next
                    ' The boolean limits are copied first; five of them are recomputed just below
                    ' from their string form.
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


                        ' The string-valued V67 limits override the booleans copied above for
                        ' print, print-send, copy, scan and fax send, so those five direct copies
                        ' are always replaced; the remaining flags keep their copied values.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string Off disables the function. Any other value
                            ' enables it, so a partially limited V67 setting becomes fully enabled
                            ' in V52.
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

            ' The source value is copied first and only UserSelect is rewritten: with IsNeedTrack
            ' True it becomes OnWithUserAuthentication, otherwise None. Every other track type is
            ' kept as it is.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' Public-user settings are copied field by field without conversion, including the
            ' password and its overwrite flag. Unlike the server limits above, the function-limit
            ' values here stay exactly as V67 gives them.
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
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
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
                End With
            End With
        End With

        ' The returned object is the same one held in dest, so callers can use either the ByRef
        ' argument or the result.
        Return dest

    End Function

    ''' <summary>
    ''' Copies Index, Entry and ActiveDirectoryDomain into a new V52 entry; the source must not be
    ''' Nothing, because its members are read without a check.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
     As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim strItem As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With strItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return strItem
    End Function

End Class
End Namespace
