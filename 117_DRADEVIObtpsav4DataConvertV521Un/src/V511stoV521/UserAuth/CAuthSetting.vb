' Converts the V511s user authentication settings into the V521 form. ConvertItem walks the nested
' groups (common mode, auth mode with its server setting and function limits, track mode and
' public user setting), copying each value into dest in place, or into a new object when dest is
' Nothing. Besides plain copies, it derives the string-valued permission fields ending in 2 from
' the boolean flags. Server-side limits become All or Off, while the public user's limits also
' weigh the colour print and colour send flags to choose All, BlackOnly or Off. ConvertList
' converts one Active Directory domain entry and is called once per entry to rebuild the domain
' list.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V511stoV521.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) _
                                        As DataObjectV521.Device.UserAuth.CAuthSetting
        ' i is the loop index for the domain list conversion further down.
        Dim i As Integer = 0
        ' Because dest is ByRef, a new setting created here replaces the caller's Nothing. The
        ' nested groups are written in place and never created here, so they must already exist on
        ' dest.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.CAuthSetting
        End If

        With dest
            ' Common Mode
            With .CommonMode
                ' Common mode and auth mode values are copied one for one with no translation.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' Auth Mode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' Auth - Server setting
                With .ServerSetting
                    ' The server type and its Active Directory, NTLM and NDS settings are copied
                    ' as they are, along with AuthenticationWithPassword and the default domain.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is always replaced by a new one, so entries already on dest
                    ' are dropped. Each source entry is converted in order, and an empty source
                    ' list gives an empty list. The source list must not be Nothing because its
                    ' Count is read.
                    .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    ' Function Limit
                    With .FunctionLimit
                        ' The boolean limits are copied first, so the result carries both the old
                        ' flags and the derived string fields below.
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

                        '////////////////////////////////////////////////////////////////////////////////////////
                        ' ・ PL5は全機能機 ⇒ すべてフラグ変換
                        '////////////////////////////////////////////////////////////////////////////////////////

                        ' Copy
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            ' Server-side limits make no colour distinction: a true flag becomes
                            ' All and a false one Off, never BlackOnly.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Scan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If


                        ' Print-Scan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Fax-scan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ' Print
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With
                End With
            End With

            ' Track Mode
            With .TrackMode
                ' Only the track type is carried over for track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public User Setting
            With .PublicUserSetting
                ' Public user identity fields, including Password and OverWritePassword, are
                ' copied unchanged.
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

                ' Total print
                With .TotalPrint
                    ' The print counters are copied as they are. The IsPrint flags of the
                    ' black-and-white and colour groups also drive the derived print, print-send
                    ' and copy fields below.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                ' Bw print
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With

                ' Color print
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'Color send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ' Function limit
                With .FunctionLimit
                    ' The boolean flags are copied first; the derived string fields are then
                    ' computed from them together with the print and send groups.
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

                    ' ----------------------------------------------------------
                    ' ・ FunctionLimit
                    ' ----------------------------------------------------------

                    ' Print
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' Print is All when colour printing is allowed, BlackOnly when only
                        ' black-and-white printing is, and Off when the function is disabled. If
                        ' the function is enabled but neither IsPrint flag is set, EnablePrint2 is
                        ' not assigned and keeps whatever dest already had. For example,
                        ' IsEnablePrint true, ColorPrint.IsPrint false and BwPrint.IsPrint false
                        ' leave it unchanged.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-Scan
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        ' Print-send follows the print rule and uses the print flags, not the send
                        ' flags. It too is left unchanged when neither print flag is set.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan depends on ColorSend.IsSend alone: colour send allowed gives All,
                        ' otherwise BlackOnly, so an enabled scan always gets a value.
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        ' Copy follows the print rule, so a copy-enabled user with neither print
                        ' flag set keeps dest's previous EnableCopy2.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax-scan
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        ' Fax send follows the scan rule and is driven by ColorSend.IsSend.
                        If source.PublicUserSetting.ColorSend.IsSend Then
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
    ''' Converts a single domain entry into a new V521 object, copying its index, entry and domain
    ''' name unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim oItemDest As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With oItemDest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return oItemDest
    End Function

End Class
End Namespace
