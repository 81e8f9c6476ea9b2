' Converts V511s device objects into V63 ones. DevicetoV63 handles the device identity, and
' DataDatatoV63 handles the device data. DataDatatoV63 builds the address book through the Address
' converters and the authentication through UserAuth.CAuthSetting, UserAuth.CUser and
' UserAuth.CTrack. CCommon maps the edit-flag enum member by member. CAuthSetting copies
' authentication settings and derives the V63 string permissions ("All", "BlackOnly", "Off") from
' the older boolean function flags. No state is kept between calls, and each method reads its
' source and writes only into the object it returns.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device

Namespace V511stoV63

    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity fields into a new V63 device. No other member of the new device
        ''' is set here, so the rest keep their constructor values.
        ''' </summary>
        Public Shared Function DevicetoV63(_Device As DataObjectV511s.CDevice) As DataObjectV63.CDevice
            Dim _ret As New DataObjectV63.CDevice
            With _ret
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _ret
        End Function

        ''' <summary>
        ''' Builds a new V63 device data object from the address and authentication parts of the
        ''' source. The device option and the monochrome flag are used only by the user and track
        ''' collection conversions.
        ''' </summary>
        Public Shared Function DataDatatoV63(_DeviceData As DataObjectV511s.Device.CDeviceData, oAppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV63.Device.CDeviceData
            Dim _ret As New DataObjectV63.Device.CDeviceData
            ' The address object is always created, so the result has one even when the source has
            ' none. Each of the three collections below is converted only when present in the
            ' source; otherwise it keeps what the new CAddress gives it.
            _ret.Address = New DataObjectV63.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one. A source without
            ' authentication leaves the result's Authentication as the V63 constructor sets it.
            If _DeviceData.Authentication IsNot Nothing Then
                _ret.Authentication = New DataObjectV63.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem create a fresh V63 setting,
                ' so no earlier values can leak in.
                _ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is passed through unchanged to the user conversion, and
                    ' IsMonochrome is likewise passed to the track conversion below.
                    _ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _ret
        End Function
    End Class

    Namespace Common
        Public Class CCommon
            ''' <summary>
            ''' Maps each V511s edit flag to the V63 member of the same name. A value not listed
            ''' falls through the Select without a Return, so the function yields the default (zero)
            ''' value of the V63 enum.
            ''' </summary>
            Public Shared Function GetEditFlag(objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
                Select Case objEditFlag

                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                        Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                        Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                        Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                        Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate






                End Select

            End Function
        End Class
    End Namespace

    Namespace UserAuth
        Public Class CAuthSetting
            ''' <summary>
            ''' Copies common mode, auth mode with its server settings, track mode and public user
            ''' settings into dest, creating dest when it is Nothing. Nested sub-objects are not
            ''' created here; values are written into the instances dest already holds. The string
            ''' permissions are derived two different ways: server authentication uses only the
            ''' function flag, while the public user also looks at the colour print and send flags.
            ''' </summary>
            Public Shared Function ConvertItem(source As DataObjectV511s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting) As DataObjectV63.Device.UserAuth.CAuthSetting
                Dim i As Integer = 0
                If dest Is Nothing Then
                    dest = New DataObjectV63.Device.UserAuth.CAuthSetting
                End If

                With dest
                    With .CommonMode
                        .LimitAction = source.CommonMode.LimitAction
                        .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                        .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                    End With

                    With .AuthMode
                        .AuthType = source.AuthMode.AuthType
                        .IsListOn = source.AuthMode.IsListOn
                        .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                        .IsPublicUser = source.AuthMode.IsPublicUser
                        .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                        ' The server fields are copied verbatim, including the domain names and
                        ' the password authentication setting.
                        With .ServerSetting
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                            .NdsTree = source.AuthMode.ServerSetting.NdsTree
                            .NdsContext = source.AuthMode.ServerSetting.NdsContext
                            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            ' The domain list is always replaced by a new one, so an empty source
                            ' list gives an empty list. Each entry is converted by ConvertList in
                            ' source order, so indices line up with the source.
                            .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                            Next

                            ' Every boolean flag is copied first, then five of them also get a
                            ' string form. Box, scan-to-USB, manual address input, auth device,
                            ' mobile print, USB read and web browser have no string counterpart.
                            With .FunctionLimit
                                .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                                .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                                .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                                .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                                .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                                .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                                .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                                .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                                .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                                .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                                .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                                .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                                ' For server authentication each string takes only two values:
                                ' True maps to "All" and False to "Off", with no colour
                                ' distinction. For example, IsEnableCopy True gives EnableCopy2
                                ' "All" even if colour output would be restricted elsewhere.
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                    .EnableCopy2 = "All"
                                Else
                                    .EnableCopy2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                    .EnableScan2 = "All"
                                Else
                                    .EnableScan2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                    .EnablePrintSend2 = "All"
                                Else
                                    .EnablePrintSend2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                    .EnableFaxSend2 = "All"
                                Else
                                    .EnableFaxSend2 = "Off"
                                End If
                                If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                    .EnablePrint2 = "All"
                                Else
                                    .EnablePrint2 = "Off"
                                End If

                            End With
                        End With
                    End With

                    ' Only the track type is carried over for track mode.
                    With .TrackMode
                        .TrackType = source.TrackMode.TrackType
                    End With

                    ' Identity, password and track fields of the public user are copied verbatim.
                    ' The password is copied as given, along with the flag telling whether it
                    ' overwrites.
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

                        ' The total, black-and-white and colour limits keep their numbers and
                        ' on/off flags unchanged. The IsPrint and IsSend flags copied here also
                        ' drive the string permissions below.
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
                            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                            ' Print, print-send and copy check ColorPrint.IsPrint first, then
                            ' BwPrint.IsPrint. For example, IsEnablePrint True with
                            ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                            ' IsEnablePrint False gives "Off". If the flag is True but neither
                            ' IsPrint is True, no branch sets the string, and it keeps whatever
                            ' dest already held.
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            ' Same rule as print, applied to print-send. An enabled print-send
                            ' with neither print flag set leaves EnablePrintSend2 unchanged.
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            ' Scan and fax send depend on ColorSend.IsSend and have an Else, so an
                            ' enabled flag always yields "All" or "BlackOnly". For example,
                            ' IsEnableScan True with ColorSend.IsSend False gives "BlackOnly".
                            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                                If source.PublicUserSetting.ColorSend.IsSend = True Then
                                    .EnableScan2 = "All"
                                Else
                                    .EnableScan2 = "BlackOnly"
                                End If
                            Else
                                .EnableScan2 = "Off"
                            End If

                            ' Copy follows the print flags rather than the send flag. Its result
                            ' depends on ColorPrint and BwPrint exactly as print does.
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                                If source.PublicUserSetting.ColorSend.IsSend = True Then
                                    .EnableFaxSend2 = "All"
                                Else
                                    .EnableFaxSend2 = "BlackOnly"
                                End If
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                        End With

                    End With

                End With

                Return dest
            End Function

            ''' <summary>
            ''' Converts one domain entry rather than a whole list. Each call returns a new V63
            ''' entry with its index, entry value and domain name copied, so entries never share
            ''' objects with the source.
            ''' </summary>
            Public Shared Function ConvertList(source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                Dim dest As New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                With dest
                    .Index = source.Index
                    .Entry = source.Entry
                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                End With
                Return dest
            End Function
        End Class
    End Namespace

End Namespace
