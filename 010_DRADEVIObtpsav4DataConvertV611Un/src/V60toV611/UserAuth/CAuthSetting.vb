' Converts V60 user authentication settings to V611. ConvertItem fills or creates a V611 settings
' object and copies most fields unchanged, but rewrites a few. A DeviceAndServer auth type becomes
' the source's default type, five server function limits are taken from string switches, and a
' UserSelect track type becomes a fixed value chosen by the caller's flag. ConvertList supplies
' one converted Active Directory domain entry per call for the server domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter

Namespace V60toV611.UserAuth

    Public Class CAuthSetting

#Region " ConvertItem "

        ''' <summary>
        ''' A Nothing dest is replaced by a new object, which is both written back through the ByRef
        ''' parameter and returned. Nested members of dest such as CommonMode, AuthMode and
        ''' PublicUserSetting are filled in place rather than replaced, so they must already exist
        ''' on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting
            End If
            With dest
                '00'
                With .CommonMode
                    ' LimitAction and the two no-auth flags for print and pull scan are copied
                    ' unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '01'
                With .AuthMode
                    ' A source using DeviceAndServer is reduced to its DefaultAuthType, so that
                    ' value reaches V611 instead of DeviceAndServer. Every other auth type is
                    ' copied as it is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'ServerSetting'
                    With .ServerSetting
                        ' Server type, domain names, NDS tree and context, and the password flag
                        ' are copied as they are. Only the domain list and the function limits
                        ' below get extra handling.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced by a new list, which drops any entries dest
                        ' held, and is then refilled one source entry at a time in index order. A
                        ' source list of two domains gives a list of two converted entries.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        'FunctionLimit'
                        With .FunctionLimit
                            ' Five of these copies are overwritten by the string checks below, so
                            ' for those five the V60 boolean has no effect on the result.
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
                            ' This With switches the implicit target to the source's
                            ' FunctionLimit, so destination fields must be named in full through
                            ' dest. For Print, PrintSend, Copy, Scan and FaxSend, a string of Off
                            ' gives False. Any other value gives True, including Nothing, which VB
                            ' compares as an empty string. Moving this block above the copies
                            ' would let the copied booleans win instead.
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

                'TrackMode'
                With .TrackMode

                    ' The source track type is copied first and then checked on dest. Only
                    ' UserSelect is rewritten: it becomes OnWithUserAuthentication when
                    ' IsNeedTrack is True and None otherwise. Every other track type passes
                    ' through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'PublicUserSetting'
                With .PublicUserSetting
                    ' Public user fields, including the password and the print limits below, are
                    ' copied value by value into dest's existing PublicUserSetting and its nested
                    ' limit objects, with no mapping.
                    .AuthNo = source.PublicUserSetting.AuthNo 'AuthNo
                    .UserType = source.PublicUserSetting.UserType 'UserType
                    .Address = source.PublicUserSetting.Address 'Address
                    .UserName = source.PublicUserSetting.UserName 'UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword 'OverWritePassword
                    .Password = source.PublicUserSetting.Password 'Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType 'TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID 'TrackID
                    .TrackName = source.PublicUserSetting.TrackName 'TrackName
                    .IconID = source.PublicUserSetting.IconID 'IconID
                    'TotalPrint'
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit 'Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn 'IsLimitOn
                    End With
                    'BwPrint'
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn 'IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint 'IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit 'Limit
                    End With
                    'ColorPrint'
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn 'IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint 'IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit 'Limit
                    End With
                    'ColorSend'
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend 'IsSend
                    End With

                    With .FunctionLimit
                        ' Unlike the server function limit, the public user's EnablePrint,
                        ' EnableScan, EnablePrintSend, EnableCopy and EnableFaxSend are copied
                        ' straight across, with no Off test.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        'Scan To Box制限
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
        ''' Despite its name, this converts one entry, not a list. It returns a new V611 domain info
        ''' holding the source's Index, Entry and ActiveDirectoryDomain, and ConvertItem calls it
        ''' once per entry while rebuilding the domain list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With objList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return objList
        End Function

#End Region

    End Class

End Namespace
