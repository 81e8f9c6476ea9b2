' Converts a V50 user authentication setting into the V401 form. ConvertItem works through the
' common mode, authentication mode, server setting, track mode and public user sections in that
' order. It copies most fields directly and then derives the V401 booleans from the V50 string
' fields whose names end in 2, which take values such as "Off", "All" and "BlackOnly". ConvertList
' turns one Active Directory domain entry into its V401 counterpart and is called once per entry
' while the server setting is built. The caller's IsNeedTrack flag only affects how a "UserSelect"
' track type is resolved.
Namespace V50toV401.UserAuth
    Public Class CAuthSetting
        '★仕様変更 ver21から No.305 2008/10/08 UserIconID追加に伴う -----------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV401.Device.UserAuth.CAuthSetting
            'For ver21から No.279 Universal本体からATOK書式仕様は無くなった　追加 ----------------------
            Dim ctr As Integer = 0
            ' dest is ByRef and is created only when Nothing. The same object is filled and
            ' returned, so fields of a passed-in object that this method does not set keep their
            ' previous values.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The limit action and the two no-authentication switches are copied unchanged.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ----- 20100209 add
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                    ' -----
                End With

                With .AuthMode
                    ' "DeviceAndServer" is replaced by the source's DefaultAuthType; any other
                    ' AuthType string is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    ' List display, assigned user, public user and box admin flags carry over
                    ' directly.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    ' ----- 20100209 add
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' -----

                    With .ServerSetting
                        ' Server type and the domain, NTLM and NDS fields are copied as plain
                        ' values; none is checked against the server type, so fields for other
                        ' server types travel along too.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ' ----- 20100209 add
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ' -----
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        ' ----- 20100209 add
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ' The default domain, like password-based authentication just above, is
                        ' copied before the domain list is rebuilt.
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always a new collection, so entries never pile up
                        ' when an existing dest is reused.
                        .ActiveDirectoryDomainInfoList = New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For ctr = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' ConvertList gets one entry at a time, in index order, and returns a
                            ' fresh object for it.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ctr)))
                        Next
                        ' -----

                        '★仕様追加 ver21から No.244 2008/09/22 --------------------------------
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            '★仕様追加 ver50から 2009/10/19 --------------------------------
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            '★--------------------------------------------------------------------

                            '仕様では、Off→Off,All,BlackOnlyの一行で済む
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' The boolean flags copied just above are overwritten here for
                                ' print, print send, copy, scan and fax send. Any string other
                                ' than exactly "Off" gives True, so "All" and "BlackOnly" both
                                ' enable the function. Box, scan to USB and manual address input
                                ' have no string counterpart and keep the direct copy.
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
                        '★-----------------------------------------------------------------------
                    End With
                End With

                With .TrackMode
                    ' A "UserSelect" track type is resolved by the caller's IsNeedTrack flag: True
                    ' gives "OnWithUserAuthentication" and False gives "None". Every other track
                    ' type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting
                    ' Public user identity and password fields are copied verbatim, with no
                    ' validation or re-encoding.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    ' ----- 20100305 chg
                    .UserName = source.PublicUserSetting.UserName
                    ' -----
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    ' ----- 20100209 add
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    ' -----
                    .TrackID = source.PublicUserSetting.TrackID
                    ' TrackName, like TargetTrackType and TrackID above, is copied as-is even when
                    ' the track type was rewritten above, so these fields are not adjusted to
                    ' match it.
                    .TrackName = source.PublicUserSetting.TrackName
                    '★仕様変更 ver21から No.305 2008/10/08 UserIconID追加に伴う -----------------------------------------
                    .IconID = source.PublicUserSetting.IconID

                    With .TotalPrint
                        ' Print limits and their on flags are copied as-is; only the IsPrint flags
                        ' of BwPrint and ColorPrint are recomputed from the string fields further
                        ' down.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    With .BwPrint
                        '★仕様追加 ver21から No.305 2008/09/23 ----------------------------------------------------------

                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn

                        '★仕様変更 ver21から No.644 2008/11/12 -------------------------------
                        '★----------------------------------------------------------
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint

                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        '★仕様変更 ver21から No.644 2008/11/12 -------------------------------
                        '★----------------------------------------------------------
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '★仕様追加 ver21から No.244 2008/09/22 -------------------------------------------------

                    With .ColorSend
                        '★仕様変更 ver21から No.644 2008/11/12 ----------------------------
                        '★----------------------------------------------------------
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' This mirrors the server-setting function limits: the plain booleans,
                        ' including box, manual address input and scan to USB, are copied first,
                        ' and five of them are then recomputed from the string fields.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '★仕様追加 ver50から 2009/10/19 --------------------------------
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        '★--------------------------------------------------------------------
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '仕様では、Off→Off,All,BlackOnlyの一行で済む
                        With source.PublicUserSetting.FunctionLimit
                            ' The same rule as for the server setting applies: a function is
                            ' disabled only by the exact string "Off".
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

                            ' Colour and black-and-white print permission come from print, print
                            ' send and copy, and the first match wins. An "All" in print or print
                            ' send, and then an "All" in copy, enables both. Failing that, any
                            ' "BlackOnly" allows black-and-white only, and otherwise both are off.
                            ' For example, EnablePrint2 "BlackOnly" with EnableCopy2 "All" reaches
                            ' the second branch and enables colour. Every branch sets both flags,
                            ' so the result depends only on these three strings.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ' Reached only when no "All" appears in print, print send or copy;
                            ' colour is refused while black-and-white stays allowed.
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' Nothing matched "All" or "BlackOnly", for example when all three
                                ' strings are "Off", so neither colour nor black-and-white
                                ' printing is allowed.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                            ' Colour sending stays on unless scan and fax send are each "Off" or
                            ' "BlackOnly". For example, Scan "BlackOnly" with FaxSend "Off" gives
                            ' False.
                            If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                                ' Both branches assign IsSend, replacing the value copied from the
                                ' V50 ColorSend block earlier.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With

            ' The returned object is the same instance as dest, already updated through the ByRef
            ' parameter.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V401 domain entry holding the source's index, entry and domain name, and
        ''' leaves the source untouched.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class
End Namespace
