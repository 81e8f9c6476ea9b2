' Converts a V60 user-authentication setting into V63 form. ConvertItem walks the common mode, the
' auth mode with its server settings and function limits, the track mode and the public-user
' settings. It copies most fields directly and rewrites three: the "DeviceAndServer" auth type,
' the string-based print, scan, copy and fax limits, and the "UserSelect" track type. ConvertList
' turns one Active Directory domain entry into its V63 counterpart and is called once per entry
' while the domain list is rebuilt. The caller's IsNeedTrack flag is the only input beyond the
' source that changes the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V60toV63.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        ' When dest is Nothing, a new setting is created and written back to the caller through
        ' ByRef; a supplied dest is updated in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
        End If

        With dest
            ' The common-mode limit action and the no-auth print and pull-scan flags are copied
            ' with no mapping.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode

                'WebService_T08_Admin_SetUserAuthSetting
                'AuthType = DeviceAndServer ならDefaultAuthTypeをセットする。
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
                    '-----Add 2012/04/04------------------------------------------------------------------------
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next
                    '-------------------------------------------------------------------------------------------
                    With .FunctionLimit
                        ' These booleans are copied first. Print, scan, print-send, copy and
                        ' fax-send are then overwritten below from the string fields, so the
                        ' string values decide those five.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        '2012/10/29 MFPUnityServiceV1.0 (No.3)
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        '2012/10/29 MFPUnityServiceV1.0 (No.3)

                        '-----Add 2012.8.23 ---------------------------------------------------------
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        '-------------------------------------------------------------------------------------------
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
                'WebService_T08_Admin_SetUserAuthSetting
                .TrackType = source.TrackMode.TrackType
                ' "UserSelect" is resolved with IsNeedTrack: True turns it into
                ' "OnWithUserAuthentication" and False into "None". Every other track type is
                ' copied unchanged. The check reads the value just copied into dest, so it must
                ' follow that assignment.
                If .TrackType = "UserSelect" Then
                    '暗黙のOnWithUserAuthenticationを削除
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting
                ' Public-user identity, password and track fields are copied as is; the password
                ' is not transformed.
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
                'Add 2013/03/13 MFPUnityService MCSへの機能移植
                With .TotalPrint
                    ' The limits and their on flags are copied for total, black-and-white and
                    ' colour printing, along with the colour-send flag.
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
                    ' Unlike the server-side limits, the public user's Enable values are copied
                    ' directly, with no "Off" mapping.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    '2012/10/29 MFPUnityServiceV1.0 (No.3)
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    '2012/10/29 MFPUnityServiceV1.0 (No.3)

                    '-----Add 2012.8.23 ---------------------------------------------------------
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    '-------------------------------------------------------------------------------------------
                End With

            End With
        End With

        Return dest
    End Function

    '******************************************************************************
    'パラメータ　：IN  ：  CActiveDirectoryDomainInfo  having data
    '              OUT  ：  CActiveDirectoryDomainInfo  after set data to it
    '戻り値　　　：IN  ：  N.A
    '              OUT  ：  N.A
    '備考        ：2012/4/4 add
    '******************************************************************************
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

        ' Builds a new V63 entry from one V60 domain entry, keeping its index, entry value and
        ' domain name, and leaves the source object unchanged.
        Dim result As New CActiveDirectoryDomainInfo
        With result
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return result

    End Function

End Class
End Namespace
