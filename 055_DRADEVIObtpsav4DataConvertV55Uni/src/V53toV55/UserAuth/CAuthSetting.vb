' Converts a V53 user-authentication setting into the V55 form. ConvertItem walks the source's
' common mode, auth mode with its server setting, track mode and public-user setting. It copies
' most values directly onto the matching sub-objects of dest and rewrites the few whose formats
' differ: a combined auth type, On/Off strings that become Booleans, and a user-selectable track
' type. ConvertList converts one Active Directory domain entry and is called once per entry while
' the server setting is copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV55.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' convert to V55
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsNeedTrack">IsNeedTrack</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV55.Device.UserAuth.CAuthSetting

            Dim Idx As Integer = 0

            ' Creates dest when it is Nothing, as it is for the call from DataDataToV55; otherwise
            ' the given object is updated in place. The nested With blocks below write into dest's
            ' existing sub-objects, so those must be non-null, and so must every matching source
            ' sub-object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting
            End If

            With dest

                '1. convert those properites which are not changed in V55 version
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With ' CommonMode
                'SelfTestType has removed 

                With .AuthMode
                    ' A V53 "DeviceAndServer" auth type is replaced by whatever the source's
                    ' DefaultAuthType holds; any other AuthType string passes through unchanged.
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
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V55 domain list is always a new collection, filled by ConvertList in
                        ' source order. An empty source list gives an empty list, and the source
                        ' list itself must be non-null.
                        For Idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Idx)))
                        Next 'ActiveDirectoryDomainInfoList

                        With .FunctionLimit
                            ' These Boolean copies of print, scan, print-send, copy and fax-send
                            ' are provisional: the block below overwrites all five from the V53
                            ' string fields, so only the remaining flags keep the values copied
                            ' here.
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
                            'EnablePrint2 from string(On,Off) to Boolean
                            Dim sourceTmp As CServerSetting = source.AuthMode.ServerSetting
                            With sourceTmp.FunctionLimit
                                ' Only the exact string "Off" gives False; "On" or any other
                                ' value, including Nothing, gives True. For example, IsEnablePrint
                                ' True with EnablePrint2 "Off" ends as False.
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


                        End With 'FunctionLimit
                    End With 'ServerSetting
                End With 'AuthMode

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' "UserSelect" is resolved from the caller's IsNeedTrack: True maps it to
                    ' "OnWithUserAuthentication" and False to "None", while every other track type
                    ' is copied unchanged. The assignment above must come first because this test
                    ' reads the freshly copied value.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If

                End With 'TrackMode

                'PublicUserSetting
                With .PublicUserSetting
                    ' The public user's credentials, including Password, are copied verbatim with
                    ' no encoding or transformation.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password


                    ' The tracking target, ID and name are taken from the source as-is, whatever
                    ' TrackType was rewritten to above.
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    .IconID = source.PublicUserSetting.IconID

                    ' Each print quota copies its limit value and its on flag, and the
                    ' black-and-white and colour quotas also copy IsPrint.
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

                        ' These five values are read from the source public user setting's function
                        ' limits. The flags after them come from the source public user setting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        ' Unlike the server-side limits, the public user's function limits are
                        ' assigned straight across with no On/Off-to-Boolean translation.
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice

                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    End With 'FunctionLimit

                End With ''PublicUserSetting
            End With

            ' The returned object is the same one held in dest, so a caller that passes Nothing
            ' must use this return value.
            Return dest


        End Function

        ''' <summary>
        ''' Builds a new V55 domain entry that copies Index, Entry and the domain name unchanged;
        ''' source must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dtsource As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dtsource
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dtsource

        End Function

    End Class

End Namespace
