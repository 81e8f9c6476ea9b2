' Converts a V66 authentication setting into its V54 form. ConvertItem walks the common mode, the
' authentication mode with its server settings, the tracking mode and the public user setting,
' copying most values directly. It translates the few that V54 handles differently: the
' external-server auth type, the string-valued server function limits that end up as Booleans, and
' the user-select tracking type. That tracking type is resolved by the caller's IsNeedTrack flag.
' ConvertList turns each Active Directory domain entry into a new V54 entry while ConvertItem
' rebuilds the domain list.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V66toV54.UserAuth
    ''' <summary>
    ''' Implements to convert V66 object to V54 object.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">Source V66 object.</param>
        ''' <param name="dest">Target V54 object, existing object is updated during convertion. If it is null, new instance is created before convertion.</param>
        ''' <returns>Target V54 object.</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) _
                                           As DataObjectV54.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' With Nothing a new target is built. Otherwise the given object and its existing
            ' nested parts are overwritten in place, and the ByRef parameter hands back the same
            ' object.
            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.UserAuth.CAuthSetting()
            End If

            With dest
                With .CommonMode
                    ' Common mode values, including the limit action, are copied unchanged onto
                    ' the target's existing CommonMode object.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' The auth type is copied unchanged except for "DeviceAndExtServer", which becomes
                ' "Device". For example, "DeviceAndServer" stays "DeviceAndServer", and any other
                ' string is copied as is.
                With .AuthMode
                    ''Bug 45891 complete odr 7621 Start--------------------------------------------------------------------------
                    ''2013.01.16 Import file from V66 to V54 When 'Authentication Method on Control Panel' is 'Device & Server', 'Authentication Method on Control Panel' should be 'Device & Server'
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ''Bug 45891 complete odr 7621 End----------------------------------------------------------------------------
                    .IsListOn = source.AuthMode.IsListOn
                    ' The assigned user, public-user and box-admin values are copied unchanged;
                    ' AuthType is the only value translated in this block.
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' Server settings are written onto the target's existing ServerSetting object,
                    ' and the domain list below is the only part replaced with a new object.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The list is always rebuilt, so domain entries already on a reused target
                        ' are dropped. Source entries are converted one by one, in order, through
                        ' ConvertList, and an empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' The print, scan, print-send, copy and fax-send Booleans copied first are
                        ' overwritten further down from the string properties, so their final
                        ' values come from those strings. The other flags keep the values copied
                        ' here.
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

                            ' Boolean型で使用されているプロパティを全て置き換える
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' The inner With now points at the source, so the target is
                                ' reached through dest. Each string maps to False only when it
                                ' equals "Off", and any other string, including Nothing or an
                                ' empty one under VB string comparison, gives True. For example,
                                ' EnablePrint2 = "Off" ends as IsEnablePrint = False, and "All"
                                ' would end as True.
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With

                        End With
                    End With
                End With
                ''Bug 45891 complete odr 7621 Start--------------------------------------------------------------------------
                ''2013.01.16 Import file from V66 to V54 When 'Authentication Method on Control Panel' is 'Device & Server', 'Tracking Setting' should be 'OnWithUserAuthentication'

                With .TrackMode
                    ' The track type is copied first, and only "UserSelect" is then rewritten:
                    ' with IsNeedTrack True it becomes "OnWithUserAuthentication", otherwise
                    ' "None". Every other type passes through unchanged, and the check reads the
                    ' target, which already holds the source value.
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ''Bug 45891 complete odr 7621 End----------------------------------------------------------------------------
                With .PublicUserSetting
                    ' Public user fields, including the password, the print limits and the
                    ' string-valued function limits, are copied unchanged onto the target's
                    ' existing PublicUserSetting and its nested objects. Unlike the server
                    ' function limits, no string is turned into a Boolean here.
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
                    ' Black-and-white and color print each carry their own on flag, print flag and
                    ' limit, copied as they are, while total print has only a limit and its on
                    ' flag.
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

            ' Returns the same object now held by dest, so callers may use either the return value
            ' or the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' Copies Index, Entry and the domain name into a new V54 entry, so every call yields a
        ''' distinct object for the rebuilt list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim oItem As New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With oItem
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return oItem
        End Function

    End Class

End Namespace
