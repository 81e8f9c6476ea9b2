' Converts a V53 user-authentication setting into its V41 counterpart by walking the same tree on
' both sides: common mode, auth mode with its server setting and function limits, track mode, then
' the public-user setting. ConvertItem fills a caller-supplied or new destination and returns it.
' ConvertList turns one Active Directory domain entry into a new V41 entry and is called once per
' entry while ConvertItem rebuilds the domain list. Most fields are copied one to one. Several are
' remapped: two combined auth types, the "FaxOnly" manual-input value, the "UserSelect" track
' type, and the print, send, copy, scan and fax flags, which are recomputed from V53 string fields
' after the plain copies so the strings decide.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Namespace V53toV41.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest in place, allocating it only when Nothing is passed, and returns the same
        ''' object, so a caller may reuse an existing V41 setting or pass Nothing and take the
        ''' return value. The source and every nested part read here (CommonMode, AuthMode,
        ''' ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its print and send parts)
        ''' are dereferenced without checks, so all must be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV41.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.CAuthSetting
            End If
            With dest
                '#Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '#Auth Mode
                With .AuthMode
                    ' Two combined auth types are reduced to a single type. "DeviceAndServer"
                    ' takes whatever the source holds in DefaultAuthType, and "DeviceAndExtServer"
                    ' becomes plain "Device". Any other value, including "Device" itself, is
                    ' copied unchanged.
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
                    '##Server Setting
                    With .ServerSetting
                        ' Server type, domain, NTLM and NDS values and the password flag are
                        ' copied as they are.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced by a new empty list rather than appended to,
                        ' so converting into a reused dest does not keep its old entries. An empty
                        ' source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                        ' Entries go through ConvertList one by one and are added in source order,
                        ' so source entry 0 becomes list entry 0.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        '###Function Limit
                        With .FunctionLimit
                            ' The plain boolean copies for print, scan, print-send, copy and
                            ' fax-send are provisional; the string-based block below overwrites
                            ' those five, so it must stay after these lines.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The manual address input "FaxOnly" becomes "Off"; every other value
                            ' passes through unchanged.
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                                .EnableAddressManualInput = "Off"
                            Else
                                .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            End If
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            'Function Limit 
                            '全体
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' The With target switches to the source here, so every write has
                                ' to name dest in full. For each ...2 string, only the exact text
                                ' "Off" gives False; any other text, such as "All", "BlackOnly" or
                                ' Nothing (which VB compares as empty), gives True.
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                ' Print-send, copy, scan and fax-send follow the same rule. For
                                ' example, print "BlackOnly" with copy "Off" gives IsEnablePrint
                                ' True and IsEnableCopy False.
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
                '#Track Mode  新規登録時の初期値不具合対応  TrackTypeの初期値が取得できないためNoneにする(現状) UserSelect --> None 
                Dim objTrackMode As DataObjectV41.Device.UserAuth.Parameter.CTrackMode = .TrackMode
                ' TrackType is first copied from the source, so any type other than "UserSelect"
                ' passes through as is.
                With objTrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is rewritten. With IsNeedTrack True it becomes
                    ' "OnWithUserAuthentication"; with IsNeedTrack False it becomes "None".
                    If objTrackMode.TrackType = "UserSelect" Then
                        If IsNeedTrack Then '台帳取得設定が有りの場合
                            .TrackType = "OnWithUserAuthentication"
                        Else '台帳取得設定が無しの場合
                            .TrackType = "None"
                        End If

                    End If

                End With
                '#Public User Setting
                With .PublicUserSetting
                    ' Identity, credential and track fields of the public user are copied as they
                    ' are, including Password and OverWritePassword.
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

                    ' The IsPrint flags copied into BwPrint and ColorPrint are overwritten later
                    ' from the print, print-send and copy strings. IsLimitOn and Limit keep the
                    ' copied values.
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
                    ' ColorSend.IsSend is likewise recomputed further down from the scan and
                    ' fax-send strings.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    '##Function Limit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        ' Same "FaxOnly" to "Off" mapping as in the server function limit.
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

                        ' Applies the same "Off"-only-means-False rule to the public user's five
                        ' function flags. These strings then also drive the colour and send
                        ' permissions below.
                        With source.PublicUserSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            ' Example: copy "BlackOnly" sets IsEnableCopy True here and, through
                            ' the rule that follows, also allows black-and-white print.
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

                            ' Print permission comes from the three output strings, with "All"
                            ' taking priority. If any of them is "All", both colour and
                            ' black-and-white are allowed. Otherwise any "BlackOnly" allows
                            ' black-and-white only. Example: print "BlackOnly", print-send "Off"
                            ' and copy "All" give colour True and black-and-white True.
                            If .EnablePrint2 = "All" Or .EnablePrintSend2 = "All" Or .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" Or .EnablePrintSend2 = "BlackOnly" Or .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' Reached when none of the three strings is "All" or "BlackOnly",
                                ' for instance when all three are "Off"; any other text lands here
                                ' as well and refuses both.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour sending is refused only when both scan and fax-send are
                            ' "Off"; scan "Off" with fax-send "All" still gives True.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If


                        End With
                    End With
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V41 domain entry from one V53 entry by copying Index, Entry and
        ''' ActiveDirectoryDomain. It never reuses an object, so each call yields a separate entry
        ''' for the list that ConvertItem rebuilds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class

End Namespace
