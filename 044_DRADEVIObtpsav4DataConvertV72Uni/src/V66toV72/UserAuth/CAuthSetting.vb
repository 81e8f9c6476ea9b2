' Converts a V66 user-authentication setting into the V72 model. ConvertItem copies the
' common-mode, auth-mode, server, track-mode and public-user blocks into a destination that it
' creates when the caller passes Nothing. Most fields copy one to one, but three are reshaped:
' DeviceAndServer is replaced by the source's default auth type, five server function-limit
' booleans are recomputed from V66 string fields, and a UserSelect track type is resolved with the
' caller's IsNeedTrack flag. ConvertList converts one Active Directory domain entry and is called
' once per entry while the domain list is rebuilt. Every nested source object is dereferenced
' directly, so the V66 tree must be fully populated.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Namespace V66toV72.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Returns the same instance left in dest. Nested V72 members such as CommonMode, AuthMode,
        ''' ServerSetting and TrackMode are written in place, so a freshly constructed CAuthSetting
        ''' must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting
            End If

            With dest
                'for Common mode
                With .CommonMode
                    ' The limit action and the no-auth print and pull-scan flags copy across
                    ' without translation.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'for Auth mode.
                With .AuthMode

                    ' The value DeviceAndServer is not copied; the source's DefaultAuthType is
                    ' written instead. For example, a source of DeviceAndServer with a default of
                    ' X ends up as X, and any other AuthType passes through unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' The list flag, assigned auth user, public-user flag and box-admin flag are
                    ' copied as given.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'Server setting
                    With .ServerSetting
                        ' The server type and the Active Directory, NTLM and NDS names are plain
                        ' value copies. DefaultActiveDirectoryDomain is set before the domain list
                        ' is rebuilt.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Modify CR#6300
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                        ' The list was just replaced with an empty one, so converting into an
                        ' existing dest never adds to stale entries. Entries are added in source
                        ' index order, each as a new object from ConvertList.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next


                        With .FunctionLimit
                            ' Print, scan, print-send, copy and fax-send copied in this block are
                            ' always overwritten by the string checks that follow. Every other
                            ' flag keeps the value copied here.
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

                            ' Only the exact string Off disables a function; any other value,
                            ' Nothing included, enables it. For example, an EnableCopy2 of On sets
                            ' IsEnableCopy to True.
                            With (source.AuthMode.ServerSetting.FunctionLimit)
                                If .EnablePrint2 = "Off" Then
                                    ' dest is named explicitly because the inner With now refers
                                    ' to the source function limit, not the destination.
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

                'for Track mode
                With .TrackMode
                    ' The raw source value is copied first and then tested on the destination, so
                    ' only UserSelect is remapped.
                    .TrackType = source.TrackMode.TrackType
                    'UserAuth.CTrack will set Track type to UserSelect if UserAuth.CAuthSetting.TrackMode is UserSelect
                    If .TrackType = "UserSelect" Then
                        ' For example, a UserSelect source with IsNeedTrack True becomes
                        ' OnWithUserAuthentication, and with IsNeedTrack False becomes None.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'for Public user
                With .PublicUserSetting
                    ' The public user's identity, password, track and icon fields are copied one
                    ' to one, with no translation of values.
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
                        ' TotalPrint, BwPrint and ColorPrint each copy their limit value and
                        ' limit-on flag, and the two colour-mode blocks also copy IsPrint. From
                        ' ColorSend only IsSend is taken.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BW
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Color
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Color send
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    'Function limit
                    With .FunctionLimit
                        '//////////////////////settings COPY PRINT FAX ////////////////////
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server function limit, the public user's Enable fields are
                        ' copied directly with no Off string check, so the two blocks follow
                        ' different rules.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        '//////////////////////settings box, address, usb///////////////////
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        '//////////////////////settings Web and File///////////////////
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With

                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Creates a fresh V72 entry from one V66 Active Directory domain entry, copying its index,
        ''' entry and domain name. Each call returns a new object, so list entries never share an
        ''' instance.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As CActiveDirectoryDomainInfo

            Dim dest As New CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return dest

        End Function

    End Class


End Namespace
