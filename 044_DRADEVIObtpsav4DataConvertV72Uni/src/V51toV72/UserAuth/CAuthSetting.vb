' Converts a V51 user-authentication setting into its V72 form. ConvertItem walks the V51 tree
' section by section: common mode, auth mode with its server setting, track mode and public user.
' It copies each field onto the matching V72 sub-object and calls ConvertList once per Active
' Directory domain entry. Beyond plain copying, it derives the V72 string function limits, the
' members ending in 2, from the V51 boolean flags. The server setting gets two states, All or Off,
' while the public user can also get BlackOnly, based on its colour print and colour send
' permissions.
Imports DRADEVIO.BT.PSA.v4

Namespace V51toV72.UserAuth
    Public Class CAuthSetting

#Region "Public Shared Methods"

        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting) As DataObjectV72.Device.UserAuth.CAuthSetting

            Dim iLoopCnt As Integer = 0

            ' When dest is Nothing a new V72 setting is created and, through the ByRef parameter,
            ' handed back to the caller too; otherwise the given object is filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CAuthSetting()
            End If

            With dest

                ' Common Mode
                With .CommonMode
                    ' The nested With blocks write into sub-objects that dest already exposes, so
                    ' these sections are updated rather than replaced.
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

                    ' Server Setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced with an empty one before the loop, so
                        ' entries already in dest are discarded rather than merged; a source Count
                        ' of 0 leaves it empty, and each entry keeps its source position.
                        .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For iLoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoopCnt)))
                        Next

                        ' Function Limit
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

                            ' The server setting carries no colour information, so each V72 string
                            ' limit here has two states: a true flag gives All and a false flag
                            ' gives Off. For example, IsEnableCopy = True sets EnableCopy2 to All.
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

                ' Track Mode
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' Public User Setting
                With .PublicUserSetting
                    ' Public user identity, password and track fields are copied as they are,
                    ' including the password text.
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
                        ' Limits and on-switches copy unchanged; the BlackOnly logic further down
                        ' reads the same source IsPrint flags set here.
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

                    ' Only the send permission is copied for colour send, and the scan and fax
                    ' limits below depend on it.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    ' Function Limit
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

                        ' Print, print-send and copy follow a three-way rule: disabled gives Off,
                        ' enabled with colour printing gives All, and enabled with only
                        ' black-and-white printing gives BlackOnly. If the function is enabled but
                        ' neither IsPrint flag is set, no branch assigns, and EnablePrint2 keeps
                        ' whatever value dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Same rule as print, driven by the print permissions even though this is
                        ' a send function.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send use ColorSend instead. Enabled with colour send gives
                        ' All, and enabled without it gives BlackOnly, so unlike print these
                        ' always get a value. Example: IsEnableScan True and ColorSend.IsSend
                        ' False yields BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule: with IsEnableCopy True, ColorPrint.IsPrint
                        ' False and BwPrint.IsPrint True, EnableCopy2 becomes BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send uses the same ColorSend rule as scan.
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

            End With

            ' The returned reference is the same object the caller now holds in dest.
            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V72 domain entry from the index, entry and domain name. ConvertItem calls
        ''' it once per item, so the result never shares the source object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With { _
                     .Index = source.Index, _
                     .Entry = source.Entry, _
                     .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

        End Function

#End Region

    End Class
End Namespace
