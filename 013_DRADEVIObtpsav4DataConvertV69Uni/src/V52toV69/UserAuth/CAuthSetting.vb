' Converts the V52 user authentication setting into the V69 form. ConvertItem walks the common
' mode, the authentication mode with its server setting and function limit, the track mode and the
' public user setting in turn. Most fields are copied directly, but three are rewritten for the
' V69 side: a DeviceAndServer auth type, a UserSelect track type and the server function-limit
' switches. Active Directory domain entries are rebuilt one at a time through ConvertList. The
' destination follows the ByRef pattern of the other converters: it is created when Nothing,
' filled in place and returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth

Namespace V52toV69.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack comes from the caller's application option and is consulted only when the
        ''' source track type is UserSelect; every source sub-node read below must be non-null, as
        ''' none of them is checked.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV69.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.UserAuth.CAuthSetting()
            End If
            With dest
                'Node CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'Node AuthMOde
                With .AuthMode
                    ' A combined DeviceAndServer type is replaced by the source's DefaultAuthType,
                    ' so whatever value DefaultAuthType holds becomes the V69 AuthType; any other
                    ' AuthType value is copied unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' These flags are copied unchanged even when the auth type was rewritten
                    ' above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'Node Server Setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so converting into an existing
                        ' object keeps none of its old domain entries; each source entry is then
                        ' converted in order through ConvertList.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        'Node Function Limit
                        With .FunctionLimit
                            ' The IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            ' IsEnableFaxSend values copied here are overwritten by the string
                            ' checks below, so their final values come from EnablePrint2,
                            ' EnableScan2, EnablePrintSend2, EnableCopy2 and EnableFaxSend2.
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

                            'Fix bug liberty 10162
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Inside this With block the implicit target is the source, so the
                                ' destination has to be written through its full path; only the
                                ' exact value Off disables a function, and any other value leaves
                                ' it enabled.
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

                'Node Track mode
                With .TrackMode
                    ' The source track type is copied first and then tested on the destination, so
                    ' only UserSelect is rewritten: it becomes OnWithUserAuthentication when
                    ' IsNeedTrack is True and None when it is False, and every other type passes
                    ' through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'Node Public user setting
                With .PublicUserSetting
                    'Fill field Auth number
                    .AuthNo = source.PublicUserSetting.AuthNo
                    'Fill field User Type
                    .UserType = source.PublicUserSetting.UserType
                    ' The public user's address, name, password, tracking and icon fields are
                    ' copied exactly as stored in the source.
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    'Fill total print 
                    With .TotalPrint
                        ' The print quota values are written into the TotalPrint, BwPrint and
                        ' ColorPrint objects already held by dest, so those sub-objects must exist
                        ' before this runs.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'Fill Fill Bw Print
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Fill Color Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Fill Color Send
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'Fill Fix Function
                    With .FunctionLimit
                        ' All limits for the public user come from PublicUserSetting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server function limit above, these values are copied straight
                        ' across with no Off check, so the V69 public-user limits keep exactly the
                        ' source's values.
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
            Return dest
        End Function

        ''' <summary>
        ''' Converts a single Active Directory domain entry, not a list, returning a new V69 entry
        ''' with its index, entry and domain name copied; ConvertItem calls it once for each source
        ''' entry.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim DestList As New CActiveDirectoryDomainInfo()
            With DestList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return DestList
        End Function

    End Class
End Namespace
