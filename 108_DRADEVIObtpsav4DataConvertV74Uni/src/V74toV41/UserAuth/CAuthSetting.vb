' Converts a V74 authentication setting into the V41 model, copying most fields unchanged and
' rewriting a few string values. ConvertItem fills dest section by section: common mode, auth mode
' with its server setting and function limits, track mode, and public user settings. In both
' function-limit blocks the boolean flags are first copied, then print, print-send, copy, scan and
' fax-send are overwritten from the string fields ending in 2. For the public user, the colour and
' black-and-white print permissions and colour send are then derived from those same strings.
' ConvertList converts one Active Directory domain entry and is called once per domain.
Option Strict On


Namespace V74toV41.UserAuth
    Public Class CAuthSetting
        'For Configuration.DeviceData.Authentication.AuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean
                                           ) As DataObjectV41.Device.UserAuth.CAuthSetting
            ' i is the index for the Active Directory domain loop in the server setting.
            Dim i As Integer = 0

            ' dest is ByRef, so a new setting created here is handed back through the caller's
            ' variable, and the same object is also returned. Sub-objects such as CommonMode and
            ' AuthMode are written into and must already exist on dest.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.CAuthSetting
            End If

            With dest
                '-------------------------
                '--Authentication(Dest)--
                '-------------------------
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthMode
                With .AuthMode
                    ' "DeviceAndServer" is replaced by the source's DefaultAuthType, and
                    ' "DeviceAndExtServer" becomes "Device". Any other auth type, including one
                    ' already equal to "Device", is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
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
                        ' A new list replaces the one on dest, so earlier domain entries are
                        ' dropped. The entries are appended in source order, and an empty source
                        ' list leaves the new list empty. The source list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' "FaxOnly" manual address input is turned into "Off". Every other
                            ' value passes through unchanged.
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                                .EnableAddressManualInput = "Off"
                            Else
                                .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            End If
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' These checks overwrite the five booleans copied above. Only an exact
                            ' "Off" gives False, and any other string gives True. For example,
                            ' EnableCopy2 = "BlackOnly" sets IsEnableCopy True. In VB a Nothing
                            ' string compares equal to an empty string, so Nothing also gives
                            ' True. Box, USB, mobile and browser flags keep their copied values.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'Print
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
                'TrackMode
                With .TrackMode
                    ' The track type is copied first, and "UserSelect" is then resolved by
                    ' IsNeedTrack: True gives "OnWithUserAuthentication" and False gives "None".
                    ' Every other track type is kept as copied. The check reads the dest value
                    ' after the copy.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'PublicSetting
                With .PublicUserSetting
                    ' Identity, password and track fields of the public user are copied as they
                    ' are, without mapping.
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
                    'TotalPrint
                    With .TotalPrint
                        ' Limits and IsLimitOn flags copied here are final. The IsPrint and IsSend
                        ' values copied in these blocks are replaced further down from the public
                        ' user's function-limit strings.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'BWPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        ' The same "FaxOnly" to "Off" rewrite as in the server function limit.
                        If source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                            .EnableAddressManualInput = "Off"
                        Else
                            .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        End If
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' As at server level, the print, print-send, copy, scan and fax-send
                        ' booleans copied above are overwritten. Only an exact "Off" from the
                        ' string fields gives False.
                        With source.PublicUserSetting.FunctionLimit
                            'Print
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
                            ' Precedence is "All" first, then "BlackOnly", then neither. Any of
                            ' print, print-send or copy at "All" allows both colour and
                            ' black-and-white printing. For example, EnablePrint2 = "BlackOnly"
                            ' with EnableCopy2 = "All" gives both True. Scan and fax strings play
                            ' no part in this decision.
                            If .EnablePrint2 = "All" _
                                OrElse .EnablePrintSend2 = "All" _
                                OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ' Reached only when none of the three is "All". One "BlackOnly" is
                            ' enough to allow black-and-white printing and deny colour.
                            ElseIf .EnablePrint2 = "BlackOnly" _
                                OrElse .EnablePrintSend2 = "BlackOnly" _
                                OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                            ' Colour send is denied only when scan and fax send are both exactly
                            ' "Off". Any other value of either one, including Nothing, allows it.
                            If .EnableScan2 = "Off" AndAlso _
                               .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With

            ' Returns the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V41 domain entry, copying Index, Entry and ActiveDirectoryDomain from the
        ''' source. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index,
                                                                                                .Entry = source.Entry,
                                                                                                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                }

        End Function
    End Class
End Namespace
