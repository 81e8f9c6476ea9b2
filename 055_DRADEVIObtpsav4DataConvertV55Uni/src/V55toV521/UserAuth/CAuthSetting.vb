' Converts V55 user authentication settings into the V521 model by copying the common,
' authentication, tracking and public-user sub-settings one field at a time. ConvertItem does all
' of this into a given or newly created destination. It calls ConvertList once per Active
' Directory domain entry to clone it. Two values are reshaped rather than copied. The
' authentication type DeviceAndExtServer becomes Device, and the V55 string settings decide the
' V521 on/off flags for the server function limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace V55toV521.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place when given, so destination fields not named here keep their values;
        ''' because dest is ByRef, a Nothing dest variable comes back set. The dest sub-objects it
        ''' writes into must already exist: CommonMode, AuthMode with its ServerSetting and
        ''' FunctionLimit, TrackMode, and PublicUserSetting with its limit groups. The matching
        ''' source sub-objects must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            Dim intCount_ActiveDirectoryDomainInfo As Integer = 0
            If dest Is Nothing Then
                'If is not specified for destination object,
                'create new object.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            End If
            With dest
                '========================================
                '// dest.CommonMode has sub item.
                '========================================
                With .CommonMode
                    ' LimitAction and the no-authentication print and pull-scan switches are
                    ' copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '========================================
                '// dest.AuthMode has sub item.
                '========================================
                With .AuthMode
                    ' Only DeviceAndExtServer is rewritten, to Device; DeviceAndServer and every
                    ' other value pass through unchanged. So "DeviceAndExtServer" arrives as
                    ' "Device", while "Device" is copied as it is.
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
                    '========================================
                    '// dest.AuthMode.ServerSetting has sub item.
                    '========================================
                    With .ServerSetting
                        ' Server type and domain and directory names are copied as given. The
                        ' AuthType rewrite above does not touch them, so a DeviceAndExtServer
                        ' source still carries its server details.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' add with v53
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list is replaced with a new one before filling, so entries already
                        ' in dest are dropped. The source list must not be Nothing, since its
                        ' Count is read. Each entry is cloned through ConvertList, in source
                        ' order.
                        For intCount_ActiveDirectoryDomainInfo = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount_ActiveDirectoryDomainInfo)))
                        Next intCount_ActiveDirectoryDomainInfo
                        With .FunctionLimit
                            ' These five boolean copies are provisional. The block below
                            ' overwrites IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                            ' IsEnableCopy and IsEnableFaxSend from the V55 string settings, so
                            ' changing the copies here has no effect on the result.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            ' These remaining flags are copied as they are, and the string-based
                            ' block below does not touch them.
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                            ' AuthDeviceSetting
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            ' Mobile Print
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            ' USB Read
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            ' Web Browser
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' Inside this With, the leading dot refers to the source limits, so
                            ' the destination has to be written by its full path through dest.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Any value other than exactly "Off" turns the flag on, Nothing
                                ' included, so a V55 value such as "BlackOnly" maps to True. The
                                ' same rule holds for the four checks that follow.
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
                '========================================
                '// dest.TrackMode has sub item.
                '========================================
                With .TrackMode
                    ' Only the track type is carried over from TrackMode.
                    .TrackType = source.TrackMode.TrackType
                End With
                '========================================
                '// dest.PublicUserSetting has sub item.
                '========================================
                With .PublicUserSetting
                    ' Public-user identity, credentials and track assignment are copied straight
                    ' across, with no mapping.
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
                    '========================================
                    '// dest.UserSetting.Pub.TotalPrint has sub item.
                    '========================================
                    With .TotalPrint
                        ' Each limit group copies both its limit value and its on/off switch, so a
                        ' limit number is carried over even when IsLimitOn is false.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '========================================
                    '// dest.UserSetting.Pub.BwPrint has sub item.
                    '========================================
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '========================================
                    '// dest.UserSetting.Pub.ColorPrint has sub item.
                    '========================================
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '========================================
                    '// dest.UserSetting.Pub.ColorSend has sub item.
                    '========================================
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' Unlike the server function limits, the public user's print, scan,
                        ' print-send, copy and fax limits are copied directly, with no
                        ' Off-to-boolean mapping, so whatever value V55 holds arrives unchanged.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' AuthDeviceSetting
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        ' Mobile Print
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        ' USB Read
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        ' Web Browser
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    End With

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Clones a single domain entry, not a list, into a new V521 object with the same index,
        ''' entry and domain. ConvertItem calls it once for each element of the source domain list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class

End Namespace
