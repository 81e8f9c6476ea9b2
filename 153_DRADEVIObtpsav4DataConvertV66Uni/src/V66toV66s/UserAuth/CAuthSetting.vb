' Converts user-authentication settings from the V66 model into the V66s model, covering common
' mode, auth mode with its server settings, track mode and the public user. ConvertItem copies
' most fields unchanged and uses ConvertList for each Active Directory domain entry. Three rules
' rewrite values along the way. An AuthType of "DeviceAndExtServer" becomes "Device". A TrackType
' of "UserSelect" is resolved by the IsNeedTrack flag. Five server function-limit booleans are set
' from companion string fields rather than from the booleans copied first.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Namespace V66toV66s.UserAuth
Public Class CAuthSetting
#Region "Method"

    ''' <summary>
    ''' When dest is Nothing a new setting is created and passed back through ByRef. Nested
    ''' destination objects such as CommonMode, AuthMode, ServerSetting, TrackMode and
    ''' PublicUserSetting are written in place, so the destination constructor must supply them.
    ''' IsNeedTrack affects only TrackType.
    ''' </summary>
    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CAuthSetting

        ' Loop counter for the Active Directory domain list below.
        Dim idx As Integer = 0

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CAuthSetting
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode

                ' The first branch and the Else branch both copy the value unchanged, so only
                ' "DeviceAndExtServer" is rewritten, to "Device". Every other value, including
                ' Nothing, passes through as-is.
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
                    ' The domain list is always replaced with a new list rebuilt in source order,
                    ' so zero source entries give an empty list. The source list itself must not
                    ' be Nothing.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                    Next
                    With .FunctionLimit
                        ' For print, scan, print send, copy and fax send, these straight copies
                        ' are overwritten further down from the string fields ending in 2. The
                        ' remaining flags keep the copied values.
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

                        'EnablePrint2→IsEnablePrint
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' The string field decides the result. Only an exact "Off" gives
                            ' False, and anything else, including an empty string or Nothing,
                            ' gives True. For example, IsEnablePrint False with EnablePrint2 "On"
                            ' ends as True. The inner With targets the source, so the assignment
                            ' names dest explicitly.
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                        End With

                        'EnablePrintSend2→IsEnablePrintSend
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Same rule for print send: EnablePrintSend2 replaces the
                            ' IsEnablePrintSend value copied above.
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                        End With

                        'EnableCopy2→IsEnableCopy
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Same rule for copy, driven by EnableCopy2.
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                        End With

                        'EnableScan2→IsEnableScan
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Same rule for scan; the source field is EnableScan2 and the target
                            ' is IsEnableScan.
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                        End With

                        'EnableFaxSend2→IsEnableFaxSend
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Same rule for fax send, the last of the five overridden flags.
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
                .TrackType = source.TrackMode.TrackType
                ' The type is copied first and then tested on the destination. Only "UserSelect"
                ' is rewritten, to "OnWithUserAuthentication" when IsNeedTrack is True and to
                ' "None" when it is False; every other type stays as copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            ' Public user fields, including the password, are copied unchanged. Its function-limit
            ' values do not get the "Off" conversion applied to the server function limits.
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
                ' Limit values and their on flags are copied independently, with no check that a
                ' limit exists when IsLimitOn is set.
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
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Converts a single domain entry into a new object on each call, copying Index, Entry and the
    ''' domain name. ConvertItem calls it once per list element.
    ''' </summary>
    Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim returncol As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With returncol
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return returncol
    End Function
#End Region
End Class
End Namespace
