' Converts V72 user authentication settings into the V55 shape. ConvertItem copies the common
' mode, authentication mode, server settings, track mode and public user setting, and changes
' values in three places. It remaps the authentication type. It turns the server function limits,
' which V72 holds as strings, into V55 Booleans. It resolves the UserSelect track type by the
' caller's flag. ConvertList converts one Active Directory domain entry and is called once per
' entry while ConvertItem fills the server setting.
Namespace V72toV55.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is reused when given and created when Nothing; CConvertDevice passes Nothing, so
        ''' that caller always receives a new object. The nested CommonMode, AuthMode,
        ''' ServerSetting, FunctionLimit, TrackMode and PublicUserSetting objects are written in
        ''' place, so they must exist on dest. Every matching part of source must be non-Nothing,
        ''' because none is checked.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New v4.DataObjectV55.Device.UserAuth.CAuthSetting()
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' DeviceAndExtServer becomes Device, and every other value, DeviceAndServer
                    ' included, is copied unchanged. For example, DeviceAndServer stays
                    ' DeviceAndServer, while DeviceAndExtServer becomes Device.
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
                        ' A new list is assigned before the loop, so entries already on dest are
                        ' dropped rather than appended to. The result has one entry per source
                        ' entry, in the same order.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        Dim i As Integer = 0
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            ' These twelve Boolean flags are copied first; the block below then
                            ' sets five of them again from the V72 string limits.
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

                            ' The V72 string limits take precedence over the Booleans just copied.
                            ' Only the exact value "Off" gives False, and any other value gives
                            ' True. So a source with IsEnablePrint True but EnablePrint2 "Off"
                            ' ends with IsEnablePrint False. The same rule applies to print send,
                            ' copy, scan and fax send.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then
                                    ' Inside this With block the implicit target is the source
                                    ' limit, so the destination is named in full.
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
                    ' The V72 track type is copied first and replaced only when it is UserSelect.
                    ' IsNeedTrack True gives OnWithUserAuthentication and False gives None, so the
                    ' V55 setting never keeps UserSelect.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With

                ' Unlike the server function limits, the public user's settings, including its
                ' five string limits, are copied unchanged with no Off-to-Boolean conversion. The
                ' password and overwrite flag go across as stored.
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

                    ' The total, black-and-white and colour print limits keep their values and on
                    ' flags as they are, with no range check.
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

                    'funclimit names changed

                    With .FunctionLimit
                        ' The five Enable* string limits and the remaining flags come from the
                        ' public user's own FunctionLimit.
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
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always creates a new entry and copies index, entry and domain name unchanged; source
            ' must be non-Nothing.
            Dim dest As New v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class
End Namespace
