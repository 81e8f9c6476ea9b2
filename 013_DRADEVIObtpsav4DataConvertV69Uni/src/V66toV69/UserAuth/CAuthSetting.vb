' Converts the V66 user-authentication setting into the V69 one. ConvertItem copies the common
' mode, the auth mode with its server setting, the track mode and the public-user setting, and
' ConvertList turns each Active Directory domain entry into its V69 form. Most values are copied
' unchanged, but three groups are rewritten: the auth type "DeviceAndServer", the track type
' "UserSelect", and five server function limits whose final value comes from string fields.
' CConvertDevice.DataDatatoV69 calls ConvertItem with Nothing as destination and takes IsNeedTrack
' from the application options.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device
Namespace V66toV69.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the caller's variable receives the new instance as
        ''' well. Nested parts such as CommonMode, AuthMode and PublicUserSetting are written in
        ''' place on the objects dest already holds. IsNeedTrack matters only when the source track
        ''' type is "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V66.UserAuth.CAuthSetting, ByRef dest As V69.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V69.UserAuth.CAuthSetting
            If dest Is Nothing Then dest = New V69.UserAuth.CAuthSetting
            With dest
                ' The limit action and the two no-authentication switches for printing and pull
                ' scan are copied unchanged.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode

                    ' The value "DeviceAndServer" is not carried over; whatever the source's
                    ' DefaultAuthType holds is written in its place. Any other AuthType string is
                    ' copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' The remaining auth-mode flags and the assigned user are copied as they are,
                    ' whichever auth type was chosen above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' The server type, the Active Directory, NTLM and NDS names and the password
                    ' requirement are copied without change.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The destination list is replaced by a new one rather than appended to,
                        ' so entries already held by a reused dest do not accumulate. Each source
                        ' entry becomes one new entry in the same order, and an empty source list
                        ' gives an empty list.
                        .ActiveDirectoryDomainInfoList = New V69.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        ' The order matters here. Of these fourteen Boolean copies, five (print,
                        ' scan, print-send, copy and fax-send) are overwritten by the string
                        ' checks below, so only the other nine keep the values copied here. Moving
                        ' the string checks above this block would let these copies win instead.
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

                            ' Inside this block the implicit target is the source limits, so every
                            ' write spells out dest in full. Each string field equal to "Off"
                            ' gives False and any other value gives True, replacing the Boolean
                            ' copied above. For example, IsEnablePrint True with EnablePrint2
                            ' "Off" ends as False, and IsEnableCopy False with EnableCopy2 holding
                            ' anything but "Off" ends as True.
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

                ' The source track type is copied first and then tested on dest. "UserSelect"
                ' becomes "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it
                ' is False. Every other track type passes through unchanged.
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

                ' The public user's identity, password, track assignment, icon and print quotas
                ' are copied one to one, and the password is carried over exactly as the source
                ' stores it.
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
                    ' The total, black-and-white and colour print parts each keep their own limit
                    ' value and on/off switch, and no limit is checked or clamped here.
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
                    ' All limits for the public user come from PublicUserSetting.
                    With .FunctionLimit
                        ' Unlike the server setting above, these function limits get no "Off"
                        ' mapping. Every field, including print, scan, print-send, copy and
                        ' fax-send, is copied exactly as the source holds it.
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
            ' The returned object is the same instance that dest refers to, so callers may use
            ' either one.
            Return dest
        End Function

        ''' <summary>
        ''' Creates a new domain entry with the same index, entry value and domain name. The loop in
        ''' ConvertItem calls it once per source entry, so indexes keep their source values instead
        ''' of being renumbered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V66.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V69.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim obj As New V69.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With obj
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return obj
        End Function


    End Class
End Namespace
