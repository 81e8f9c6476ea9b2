' Converts the V41 user-authentication setting into the V60 model. ConvertItem fills an existing
' or new V60 object section by section: common mode, authentication mode with its server settings
' and function limits, track mode, and the public user setting. Most values are copied directly.
' The text-valued limit fields ("All", "BlackOnly", "Off") are instead derived from the V41 enable
' flags, and for the public user also from its color print, black-and-white print and color send
' flags. ConvertList converts one Active Directory domain entry and is called once per entry while
' the domain list is rebuilt.
Imports KMDataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports KMDataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V41toV60.UserAuth
Public Class CAuthSetting

#Region " ConvertItem "

    Public Shared Function ConvertItem(ByVal source As KMDataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As KMDataObjectV60.Device.UserAuth.CAuthSetting) As KMDataObjectV60.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        ' A Nothing dest is replaced by a new V60 setting, which the caller also receives through
        ' ByRef.
        If dest Is Nothing Then dest = New KMDataObjectV60.Device.UserAuth.CAuthSetting
        ' The nested With blocks write into sub-objects of dest, so the V60 setting must already
        ' supply CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting and the
        ' others; none of them is created here.
        With dest
            ' ======== CommonMode ========
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' ======== AuthMode ========
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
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
                    ' The domain list is always replaced by a new list, so entries already in dest
                    ' are discarded. The loop appends one converted entry per source entry in
                    ' order, and an empty source gives an empty list.
                    .ActiveDirectoryDomainInfoList = New KMDataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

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
                        ' In the server function limits, each text field depends only on its
                        ' matching enable flag: True gives "All" and False gives "Off". For
                        ' example, IsEnableCopy True yields EnableCopy2 "All". "BlackOnly" is
                        ' never produced in this block.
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

            ' ======== TrackMode ========
            With .TrackMode
                ' Only the track type is carried over for track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            ' ======== PublicUserSetting ========
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password is copied verbatim, together with the OverWritePassword flag.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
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
                    ' For the public user, an enabled print function becomes "All" when color
                    ' printing is allowed, or "BlackOnly" when only black-and-white printing is
                    ' allowed. If neither is allowed, no branch assigns, so EnablePrint2 keeps
                    ' whatever dest already held. Example: IsEnablePrint True, ColorPrint.IsPrint
                    ' False and BwPrint.IsPrint True give "BlackOnly". The choice reads the source
                    ' flags, not the values copied into dest further down.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send is decided by the same color and black-and-white print flags as
                    ' print, not by any send flag.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan uses the color send flag and has an unconditional "BlackOnly" fallback,
                    ' so an enabled scan is never "Off": ColorSend.IsSend True gives "All", and
                    ' False gives "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy follows the print rule, including keeping the existing dest value when
                    ' neither print flag is set.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send follows the scan rule: "All" with color send, otherwise
                    ' "BlackOnly", and "Off" only when the function is disabled.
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
                ' The counter limits are copied after the text fields are set. Because the text
                ' fields were derived from the source, this order does not change the result.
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

            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Despite its name, this converts a single domain entry. Each call builds a new object and
    ''' copies the index, entry and domain name unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As KMDataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As KMDataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim objActive As New KMDataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With objActive
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return objActive
    End Function
#End Region

End Class
End Namespace
