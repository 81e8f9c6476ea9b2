' Copies a V67 user-authentication setting into its V66s counterpart, field by field, through
' nested With blocks over the common mode, the authentication mode with its server setting, the
' track mode and the public user setting. Most values pass across unchanged. The exceptions are
' the authentication type, the track type, and five server function-limit flags that are rebuilt
' from the V67 string fields. ConvertItem fills the destination in place and calls ConvertList
' once per Active Directory domain entry to build fresh V66s list items.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.Parameter

Namespace V67toV66s.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert this item from v6.9 to v6.6s.
        ''' </summary>
        ''' <param name="source">Source device data in v6.9.</param>
        ''' <param name="dest">Device data in v6.6s.</param>
        ''' <returns>Converted item in v6.6s.</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) _
         As DataObjectV66s.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' dest is passed ByRef, so a Nothing argument is replaced here and the caller's
            ' variable then points at the new instance. In both cases the same object is filled
            ' and returned, so callers may use either the argument or the return value.
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.UserAuth.CAuthSetting()
            End If

            ' The nested With blocks write into the destination's existing CommonMode, AuthMode,
            ' ServerSetting, FunctionLimit, TrackMode and PublicUserSetting objects. Each of these
            ' must already exist on dest, and on source as well, or the member access fails.
            With dest


                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode

                    ' Only "DeviceAndExtServer" is rewritten, and it becomes "Device".
                    ' "DeviceAndServer" and every other value, including Nothing, are copied as
                    ' they are. For example, "DeviceAndExtServer" becomes "Device", while
                    ' "DeviceAndServer" stays "DeviceAndServer".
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
                        ' The domain list is replaced with a new empty list before filling.
                        ' Calling ConvertItem again on the same dest therefore rebuilds the list
                        ' instead of appending duplicates. An empty source list leaves an empty
                        ' destination list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each entry goes through ConvertList, so the destination holds new
                            ' V66s objects that share no instance with the source list.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' The boolean flags are copied first. The block under the next With then
                        ' overwrites Print, PrintSend, Copy, Scan and FaxSend, so only the
                        ' remaining flags keep the values copied here.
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                            ' Each of the five string fields becomes a boolean. Exactly "Off"
                            ' gives False, and any other value gives True, including "All",
                            ' "BlackOnly", an empty string or Nothing. For example, EnablePrint2 =
                            ' "BlackOnly" sets IsEnablePrint to True, and EnableFaxSend2 = "Off"
                            ' sets IsEnableFaxSend to False.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'AddDesign.V40.150707
                                'if value of function limit  if "Off" -> Bulk setting
                                'if value of function limit  if "Off" fax -> Bulk setting
                                'Else 
                                'UnBulk setting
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

                ' The track type is copied first and then checked on the destination. Only
                ' "UserSelect" is rewritten: IsNeedTrack chooses "OnWithUserAuthentication" when
                ' True and "None" when False. Every other type is kept unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        'TrackType = UserSelect + IsNeedConvert
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With


                ' The public user setting is copied value for value with no mapping. Its nested
                ' TotalPrint, BwPrint, ColorPrint, ColorSend and FunctionLimit objects must exist
                ' on both sides.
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
                    'Change design
                    'Modify for use limitation of facility.
                    With .FunctionLimit
                        ' For the public user, the function limits use the EnablePrint,
                        ' EnableScan, EnablePrintSend, EnableCopy and EnableFaxSend members
                        ' directly, with no "Off"-to-boolean mapping like the server setting
                        ' above.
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

            ' Returns the same object that dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Convert this Directory Server list from v6.9 to v6.6s.
        ''' </summary>
        ''' <param name="source">Source device data in v6.9.</param>
        ''' <returns>Converted item in v6.6s.</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
         As DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Always builds a new V66s entry and copies Index, Entry and the domain name, so no
            ' destination object is reused across calls.
            Dim dest As DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            dest = New DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class
End Namespace
