' Converts the V4.22 user authentication setting into its V6.0 form. ConvertItem fills or creates
' the destination and copies the common mode, the auth mode with its server setting, the track
' mode and the public user setting. It rebuilds the Active Directory domain list by calling
' ConvertList once per entry. Beyond plain copies, it derives the V6.0 string permission fields,
' such as EnablePrint2, from the older boolean enable flags. Server-side limits become "All" or
' "Off". Public user limits are combined with the colour print and colour send flags to choose
' "All", "BlackOnly" or "Off". The source and all of its nested groups must be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter

Namespace V422toV60.UserAuth
Public Class CAuthSetting
#Region "Convert Method"

    '----
    '  AuthSettingコンバート
    '----
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting) As DataObjectV60.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV60.Device.UserAuth.CAuthSetting()
        End If

        'Common Mode
        With dest.CommonMode
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        'Auth Mode
        With dest.AuthMode
            .AuthType = source.AuthMode.AuthType
            .IsListOn = source.AuthMode.IsListOn
            .AssignedAuthUser = source.AuthMode.AssignedAuthUser
            .IsPublicUser = source.AuthMode.IsPublicUser
            .IsBoxAdmin = source.AuthMode.IsBoxAdmin

            'Server Setting
            With .ServerSetting
                .ServerType = source.AuthMode.ServerSetting.ServerType
                .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                .NdsTree = source.AuthMode.ServerSetting.NdsTree
                .NdsContext = source.AuthMode.ServerSetting.NdsContext
                .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                ' The domain list is replaced by a new list each time, so entries already on dest
                ' are dropped, not merged; the new list keeps the source order.
                .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                    .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                Next

                'Function Limit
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
                    ' Server-side limits carry no colour choice, so each boolean becomes "All"
                    ' when true and "Off" when false; for example, IsEnableCopy True gives
                    ' EnableCopy2 "All". The boolean fields are still copied above, so both forms
                    ' describe the same setting.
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

        'Track Setting
        With dest.TrackMode
            .TrackType = source.TrackMode.TrackType
        End With

        'Public User Setting
        With dest.PublicUserSetting
            ' The password and the OverWritePassword flag are copied exactly as stored.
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

            'Total Print
            With .TotalPrint
                .Limit = source.PublicUserSetting.TotalPrint.Limit
                .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
            End With

            'Black Print
            With .BwPrint
                .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                .Limit = source.PublicUserSetting.BwPrint.Limit
            End With

            'Color Print
            With .ColorPrint
                .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                .Limit = source.PublicUserSetting.ColorPrint.Limit
            End With

            'Send
            With .ColorSend
                .IsSend = source.PublicUserSetting.ColorSend.IsSend
            End With

            'Function Limit
            With .FunctionLimit
                .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                ' When print is enabled, the colour print permission gives "All"; failing that,
                ' black and white permission gives "BlackOnly". For example, IsEnablePrint True,
                ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly". If print is
                ' enabled but neither IsPrint flag is set, EnablePrint2 is not assigned and keeps
                ' what dest already held.
                If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        .EnablePrint2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                ' Print-send follows the same colour and black-and-white print flags as print,
                ' including leaving the value unassigned when neither flag is set.
                If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        .EnablePrintSend2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                ' Scan is decided by ColorSend.IsSend, not by the print flags, and has no third
                ' case. Enabled with colour send gives "All"; enabled without it always gives
                ' "BlackOnly".
                If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                    If source.PublicUserSetting.ColorSend.IsSend Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                ' Copy uses the print flags: colour print gives "All", black and white only gives
                ' "BlackOnly", and neither leaves EnableCopy2 unassigned.
                If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        .EnableCopy2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                ' Fax send follows the scan rule: ColorSend.IsSend True gives "All", False gives
                ' "BlackOnly", and a disabled function gives "Off".
                If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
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

        Return dest
    End Function

#End Region

    ''' <summary>
    ''' Builds a new V6.0 domain entry from one source entry, copying its index, entry value and
    ''' domain name; source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim tDeviceData As New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With tDeviceData
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return tDeviceData

    End Function

End Class
End Namespace
