' Converts V41 user authentication settings into the V612 form. ConvertItem copies the common,
' authentication, tracking and public-user sections member by member. It rebuilds the Active
' Directory domain list through ConvertList one entry at a time, and it derives the new
' string-valued limits such as EnablePrint2 from the old boolean limits and color flags. The
' nested section objects of dest are written into, not replaced, so a new ACS.CAuthSetting must
' already create them, and source and its sections must not be Nothing.
Imports ACS = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports BCS = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
'MFP_Authentication
Namespace V41toV612.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' A dest that is Nothing, as passed from the device converter, is replaced by a new
        ''' object; an existing one is updated in place and returned. The local index only drives
        ''' the domain list loop.
        ''' </summary>
        Public Shared Function ConvertItem(source As BCS.CAuthSetting, ByRef dest As ACS.CAuthSetting) As ACS.CAuthSetting
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New ACS.CAuthSetting()
            End If
            '####################################################
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction
            dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            '####################################################
            dest.AuthMode.AuthType = source.AuthMode.AuthType
            dest.AuthMode.IsListOn = source.AuthMode.IsListOn
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
            dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser
            dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'Mfp_Authentication.xsd
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                ' The domain list is always replaced with a new one, so entries held by an
                ' existing dest are dropped rather than merged. The new list keeps the source
                ' order and count, and an empty source list gives an empty list.
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = New ACS.Parameter.CActiveDirectoryDomainInfoList
                For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                Next
                    'Mfp_Authentication.xsd
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                    'Mfp_Authentication.xsd
                    dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy, "All", "Off")
                    dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan, "All", "Off")
                    dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend, "All", "Off")
                    dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend, "All", "Off")
                    dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = If(source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint, "All", "Off")
            '####################################################
            dest.TrackMode.TrackType = source.TrackMode.TrackType
            '####################################################
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName
            dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID
                ' The boolean limits are copied unchanged before the string limits are derived,
                ' and dest keeps both forms.
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                'Mfp_Authentication.xsd
                If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All"
                    ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
                    End If
                Else
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off"
                End If
                ' Same rule as EnablePrint2, driven by IsEnablePrintSend; when it is enabled but
                ' no print flag is set, EnablePrintSend2 again stays unchanged.
                If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All"
                    ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off"
                End If
                ' Scan uses the send color flag instead and has no unassigned case. Enabled with
                ' ColorSend.IsSend True gives All and enabled with it False gives BlackOnly, so
                ' IsEnableScan True with IsSend False yields BlackOnly.
                If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                    If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All"
                    Else
                        dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly"
                    End If
                Else
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off"
                End If
                ' Copy follows the print rule, so its result depends on ColorPrint and BwPrint,
                ' not on any copy-specific color flag.
                If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All"
                    ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly"
                    End If
                Else
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off"
                End If
                ' Fax send follows the scan rule, using ColorSend.IsSend.
                If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                    If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All"
                    Else
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off"
                End If

                ' The derived values above read the source flags, so copying the print and send
                ' flags after them does not change the result.
                dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
            '####################################################
            Return dest
        End Function
        ''' <summary>
        ''' Converts a single domain entry, not a list; ConvertItem calls it once per source entry.
        ''' A new object is made each time, so the converted list holds no source objects.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As BCS.Parameter.CActiveDirectoryDomainInfo) As ACS.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New ACS.Parameter.CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return dest
        End Function
    End Class
End Namespace
