' Converts V512s user-authentication settings into the V70 form. ConvertItem fills a destination,
' creating one when none is given, by copying the common mode, the auth mode with its server
' setting, the track type and the public user setting. It rebuilds the Active Directory domain
' list through ConvertList, one entry at a time. Besides copying the boolean function limits, it
' derives V70 text fields such as EnablePrint2 from them. Server limits map to "All" or "Off",
' while public-user limits also consult the colour and black-and-white print and colour send
' settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter

Namespace V512stoV70.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV70.Device.UserAuth.CAuthSetting) As DataObjectV70.Device.UserAuth.CAuthSetting

        ' Loop index for the Active Directory domain list below.
        Dim i As Integer = 0

        ' dest is ByRef, so a new object is created and written back when the caller passes
        ' Nothing, as the device converter does.
        If dest Is Nothing Then
            dest = New DataObjectV70.Device.UserAuth.CAuthSetting
        End If

        With dest
            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'ServerSetting
                With .ServerSetting
                    ' Server settings and domain names are copied unchanged, and the source's
                    ' CommonMode, AuthMode and ServerSetting are read without checks, so all must
                    ' be present.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The list is replaced with a fresh one before filling, so entries already in
                    ' dest are dropped and the result holds exactly one converted entry per source
                    ' entry, in source order.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                    'CActiveDirectoryDomainInfo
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
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        ' The server-level text limits have only two states here, with no
                        ' black-only case: a True flag gives "All" and False gives "Off", so for
                        ' example IsEnableCopy True gives EnableCopy2 "All".
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With

                End With
            End With

            'Track Mode
            .TrackMode.TrackType = source.TrackMode.TrackType

            'Public User

            With .PublicUserSetting
                ' Public user fields, including the password, are copied exactly as stored with no
                ' transformation.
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
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BwPrint 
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
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                'FunctionLimit (PublicUserSetting.FunctionLimit)
                With .FunctionLimit

                    ' The public user's boolean limits are copied first, and the text fields below
                    ' are derived from the source values, not from these copies.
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

                    ' Print, print-send and copy use the print settings to pick the text. An
                    ' enabled limit with ColorPrint.IsPrint True gives "All", otherwise
                    ' BwPrint.IsPrint True gives "BlackOnly", and a disabled limit gives "Off". If
                    ' the function is enabled but neither print setting is True, no branch
                    ' assigns, so EnablePrint2 keeps whatever dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Same rule as EnablePrint2; for example, IsEnablePrintSend True,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send use ColorSend.IsSend instead of the print settings, and
                    ' every path assigns: enabled with colour sending gives "All", enabled without
                    ' it gives "BlackOnly", and disabled gives "Off".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print rule, so an enabled copy limit with neither colour
                    ' nor black-and-white printing leaves EnableCopy2 unchanged.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' For example, IsEnableFaxSend True with ColorSend.IsSend False yields
                    ' "BlackOnly", even when ColorPrint.IsPrint is True.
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


        ' The returned object is the same one now held in dest, so callers may use either.
        Return dest

    End Function

    ''' <summary>
    ''' Creates a new V70 domain entry that carries the index, entry and domain name of one source
    ''' entry, and the source entry must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Return New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

    End Function

End Class

End Namespace
