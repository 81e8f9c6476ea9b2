' Converts the V422 user authentication settings into the V613 model. ConvertItem walks the common
' mode, server authentication mode, track mode and public user blocks in turn. It copies most
' fields unchanged and builds a new Active Directory domain list through ConvertList. It also
' derives the V613 string settings EnablePrint2, EnablePrintSend2, EnableScan2, EnableCopy2 and
' EnableFaxSend2 from the V422 booleans. Server-side limits map each boolean to "All" or "Off",
' while the public user mapping also reads the colour print, black-and-white print and colour send
' flags so it can choose "BlackOnly". The destination is filled in place when one is supplied and
' allocated when Nothing is passed.
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613

Namespace V422toV613.UserAuth
    ''' <summary>
    ''' Both methods are Shared and write only to the destination they build or are given, so no
    ''' state is kept between calls.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' AuthSetting情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V422.Device.UserAuth.CAuthSetting, ByRef dest As V613.Device.UserAuth.CAuthSetting) As V613.Device.UserAuth.CAuthSetting
            ' Loop index for copying the Active Directory domain list further down.
            Dim i As Integer = 0
            ' dest is ByRef, so a new object created here is also seen by the caller;
            ' CConvertDevice passes Nothing and so always gets a fresh instance. A supplied object
            ' has its nested blocks overwritten in place.
            If dest Is Nothing Then
                dest = New V613.Device.UserAuth.CAuthSetting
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
                    ' The auth type, list display, assigned user, public user and box admin flags
                    ' are copied as they are; only the nested server settings need more work.
                    .AuthType = source.AuthMode.AuthType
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
                        ' The domain list is always replaced by a new one, so entries already on a
                        ' reused dest are discarded. Each source entry is converted on its own by
                        ' ConvertList and appended in the same order; for example, three source
                        ' domains give three entries in that sequence.
                        .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next
                        'FunctionLimit
                        With .FunctionLimit
                            ' The boolean limits are still copied alongside the string forms set
                            ' below, so the V613 object carries both.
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
                            ' Server-side limits have no colour distinction: each string setting
                            ' is "All" when its boolean is True and "Off" otherwise. For example,
                            ' IsEnableCopy False gives EnableCopy2 "Off". All five strings are
                            ' always assigned in this block.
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
                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType
                'PublicUserSetting
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied without
                    ' change.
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
                    ' The print limits and IsPrint flags are copied first. The IsPrint values also
                    ' decide the EnablePrint2, EnablePrintSend2 and EnableCopy2 choices below.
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
                    ' Only IsSend is copied from ColorSend. It decides between "All" and
                    ' "BlackOnly" for scan and fax send below.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    'FunctionLimit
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
                        ' Print becomes "Off" when disabled, "All" when enabled with colour print,
                        ' and "BlackOnly" when enabled with only black-and-white print. For
                        ' example, IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give "BlackOnly". If print is enabled but neither
                        ' IsPrint flag is set, EnablePrint2 is not assigned and keeps whatever
                        ' dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print send follows the same three-way rule as print and uses the same
                        ' ColorPrint and BwPrint flags. It likewise leaves the value untouched
                        ' when both flags are False.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan checks only ColorSend.IsSend, so an enabled scan always becomes
                        ' "All" or "BlackOnly" and is never left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print rule: "All" with colour print, "BlackOnly" with only
                        ' black-and-white print, and "Off" when disabled. It makes no assignment
                        ' when copy is enabled with neither print flag set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send uses the scan rule, keyed on ColorSend.IsSend.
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
            ' Returns the same object that the ByRef dest now refers to, so callers may use either
            ' one.
            Return dest
        End Function

        ''' <summary>
        ''' List情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new V613 entry for one domain and copies its Index, Entry and domain name
            ' unchanged. ConvertItem calls it once for each source entry.
            Dim dest As V613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New V613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class

End Namespace
