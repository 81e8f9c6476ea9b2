' Walks the V67 setting in a fixed order (common mode, auth mode with its server setting, track
' mode, then public-user setting) and writes each value into a caller-supplied or newly created
' V511s setting. Every derived value is written after the plain copy of the same field, so the
' derived value is what survives; moving a copy below it would bring back the V67 boolean.
' ConvertItem is the entry point and calls ConvertList once per Active Directory domain entry. The
' source and every nested V67 part it reads must be non-null.
Namespace V67toV511s.UserAuth
''' <summary>
''' Converts the V67 authentication settings into the V511s shape. Some values are rewritten rather
''' than copied: the auth type, "UserSelect" tracking, and the function and colour limits derived
''' from the string-valued limit fields.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef: when the caller passes Nothing, a new setting is created here and also
    ''' written back to the caller's variable, and the same object is returned. IsNeedTrack only
    ''' matters when the source track type is UserSelect.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting

        Dim intIndex As Integer = 0

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' Common mode values are copied unchanged.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' Example: source AuthType "DeviceAndServer" with DefaultAuthType "Device" gives
                ' "Device"; "DeviceAndExtServer" always gives "Device"; any other value is copied
                ' unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' The listing, assigned-user, public-user and box-admin flags are copied as they
                ' are; only AuthType is remapped in this group.
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' Server connection fields are copied as they are; only the domain list and the
                ' function limits below get extra handling.
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is replaced with a new one rather than appended to, so
                    ' entries already in a reused dest are dropped. Source entries are converted
                    ' in index order, and the source list must be non-null.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                    Next

                    ' All twelve booleans are copied first. Five of them are overwritten just
                    ' below from the string fields, so only Box, ScanToUsb, AddressManualInput,
                    ' AuthDevice, MobilePrint, UsbRead and WebBrowser keep the copied V67 value.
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
                    End With

                    ' The With target here is the source, so dest is reached by its full path.
                    ' Each string field becomes a boolean that is False only for the exact value
                    ' "Off"; for example, EnableCopy2 = "BlackOnly" still sets IsEnableCopy to
                    ' True.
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

            ' The source type is copied and then tested on dest. "UserSelect" becomes
            ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise; any other
            ' type passes through as is.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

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
                ' The IsPrint values copied for BwPrint and ColorPrint are replaced further down
                ' by the value derived from the print, print-send and copy strings.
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

                ' The IsSend value copied here is likewise recomputed below from the scan and
                ' fax-send strings.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ' This follows the same order as the server setting: all twelve booleans are
                ' copied, then the five that have string counterparts are overwritten by the "Off"
                ' test that follows.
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
                End With

                With source.PublicUserSetting.FunctionLimit

                    If .EnablePrint2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End If
                    If .EnablePrintSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                    End If
                    If .EnableCopy2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End If
                    If .EnableScan2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End If
                    If .EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End If

                    ' "All" on any of the three print-related fields is checked first and wins, so
                    ' EnablePrint2 = "BlackOnly" with EnableCopy2 = "All" turns both colour and
                    ' black-and-white on. Without any "All", a single "BlackOnly" gives
                    ' black-and-white only; anything else, including all three set to "Off", turns
                    ' both off.
                    If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If
                    ' Colour send is turned off only when both scan and fax send are "Off";
                    ' EnableScan2 = "Off" with EnableFaxSend2 = "BlackOnly" still gives True.
                    ' ConvertTrackSetting in CTrack uses a stricter rule that needs "All".
                    If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                End With
            End With

        End With
        ' Returns the same object the ByRef parameter now holds, so callers may use either.
        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V511s entry from one V67 domain entry by copying Index, Entry and
    ''' ActiveDirectoryDomain. Source must be non-null.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim conditions As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With conditions
            ' Each call creates a new entry, so the converted list never shares entries with the
            ' source.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return conditions
    End Function
End Class
End Namespace
