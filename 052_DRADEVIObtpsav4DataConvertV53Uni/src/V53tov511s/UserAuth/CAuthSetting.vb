' Converts a V53 authentication setting into the V511s model. ConvertItem fills the common, auth
' mode, track mode and public user sections in that order, copying most fields and rewriting a
' few. Two combined auth types are narrowed, a "UserSelect" track type is resolved from the
' caller's IsNeedTrack flag, and the V53 string limits (EnablePrint2 and the like) override the
' copied boolean function limits. For the public user, those strings also decide colour and
' black-and-white print rights and colour send. ConvertList converts a single Active Directory
' domain entry and is called once per entry while the server setting is filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Namespace V53tov511s.UserAuth
Public Class CAuthSetting
#Region "Method"
    ''' <summary>
    ''' dest is filled in place and returned. When it is Nothing, a new setting is created and
    ''' passed back through the ByRef argument as well. The With blocks write into dest's existing
    ''' sub-objects, and each source section read here must be non-null.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV511s.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) _
            As DataObjectV511s.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.UserAuth.CAuthSetting
        End If

        '******************Device.Authentication.AuthSetting.CommonMode***************
        With dest.CommonMode
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        '******************Device.Authentication.AuthSetting.AuthMode***************
        With dest.AuthMode
            ' Combined modes are narrowed. "DeviceAndServer" takes the source's DefaultAuthType,
            ' and "DeviceAndExtServer" always becomes "Device". Any other value, for example
            ' "Device", is copied as it is.
            If (source.AuthMode.AuthType = "DeviceAndServer") Then
                .AuthType = source.AuthMode.DefaultAuthType
            Else
                If (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
            End If

            .IsListOn = source.AuthMode.IsListOn
            .AssignedAuthUser = source.AuthMode.AssignedAuthUser
            .IsPublicUser = source.AuthMode.IsPublicUser
            .IsBoxAdmin = source.AuthMode.IsBoxAdmin


            With .ServerSetting
                .ServerType = source.AuthMode.ServerSetting.ServerType
                .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                'over V31 fields
                .NdsTree = source.AuthMode.ServerSetting.NdsTree
                .NdsContext = source.AuthMode.ServerSetting.NdsContext
                .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                'over V30 fields
                .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                'over V40 fields
                .ActiveDirectoryDomainInfoList = New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                ' The V511s list is freshly created just above, so entries already in dest are
                ' dropped. One converted entry is then appended per source entry, in source order.
                ' The source list must not be Nothing.
                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                    .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                Next

                ' These boolean copies must run before the string checks below, which overwrite
                ' Print, PrintSend, Copy, Scan and FaxSend. Box, ScanToUsb, AddressManualInput and
                ' the later flags keep their copied value.
                With .FunctionLimit
                    .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                    '<V56~>
                    .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                    '</V56~>
                End With

                ' Each V53 string limit becomes a boolean: only "Off" yields False, and any other
                ' value such as "All" or "BlackOnly" yields True. For example, EnablePrint2 =
                ' "BlackOnly" sets IsEnablePrint True whatever was copied above. VB compares a
                ' Nothing string as "", so it also yields True.
                Dim objFunclimit53 As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                If objFunclimit53.EnablePrint2 = "Off" Then
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                Else
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                End If
                If objFunclimit53.EnablePrintSend2 = "Off" Then
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                Else
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                End If
                If objFunclimit53.EnableCopy2 = "Off" Then
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                Else
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                End If
                If objFunclimit53.EnableScan2 = "Off" Then
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                Else
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                End If
                If objFunclimit53.EnableFaxSend2 = "Off" Then
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                Else
                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                End If
            End With
        End With

        '******************Device.Authentication.AuthSetting.TrackMode***************
        With dest.TrackMode
            ' TrackType is copied and then read back from dest, and only "UserSelect" is
            ' rewritten. It becomes "OnWithUserAuthentication" when IsNeedTrack is True and "None"
            ' otherwise; all other track types are kept.
            .TrackType = source.TrackMode.TrackType
            If (.TrackType = "UserSelect") Then
                If (IsNeedTrack = True) Then
                    .TrackType = "OnWithUserAuthentication"
                Else
                    .TrackType = "None"
                End If
            End If
        End With

        '******************Device.Authentication.AuthSetting.PublicUserSetting***************
        With dest.PublicUserSetting
            ' The public user's identity, password and tracking fields are copied verbatim.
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


            ' These limits and flags are copied as they are. IsPrint on BwPrint and ColorPrint and
            ' IsSend on ColorSend are later overwritten from the V53 string limits.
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

            ' As with the server setting, these copies precede the string overrides below, which
            ' replace five of them.
            With .FunctionLimit
                .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                '<V56~>
                .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                '</V56~>
            End With

            ' Applies the rule that only "Off" means False to the public user's limits, as was
            ' done for the server setting.
            Dim objFunclimit53 As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit
            If objFunclimit53.EnablePrint2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
            End If
            If objFunclimit53.EnablePrintSend2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
            End If
            If objFunclimit53.EnableCopy2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
            End If
            If objFunclimit53.EnableScan2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
            End If
            If objFunclimit53.EnableFaxSend2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
            End If

            ' Print rights follow a priority over EnablePrint2, EnablePrintSend2 and EnableCopy2.
            ' Any "All" grants colour and black-and-white; otherwise any "BlackOnly" grants
            ' black-and-white only; otherwise both are denied. For example, Print2 "BlackOnly"
            ' with Copy2 "All" gives both True, since "All" is checked first. The scan and fax
            ' strings do not affect these flags.
            If (objFunclimit53.EnablePrint2 = "All" OrElse _
                objFunclimit53.EnablePrintSend2 = "All" OrElse _
                objFunclimit53.EnableCopy2 = "All") Then
                dest.PublicUserSetting.ColorPrint.IsPrint = True
                dest.PublicUserSetting.BwPrint.IsPrint = True
            Else
                If (objFunclimit53.EnablePrint2 = "BlackOnly" OrElse _
                    objFunclimit53.EnablePrintSend2 = "BlackOnly" OrElse _
                    objFunclimit53.EnableCopy2 = "BlackOnly") Then
                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                    dest.PublicUserSetting.BwPrint.IsPrint = True
                Else
                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                    dest.PublicUserSetting.BwPrint.IsPrint = False
                End If
            End If

            ' Colour send is denied only when both scan and fax send are "Off". For example, Scan2
            ' "Off" with FaxSend2 "All" still sets IsSend True.
            If (objFunclimit53.EnableScan2 = "Off" AndAlso _
                objFunclimit53.EnableFaxSend2 = "Off") Then
                dest.PublicUserSetting.ColorSend.IsSend = False
            Else
                dest.PublicUserSetting.ColorSend.IsSend = True
            End If
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Creates a new V511s domain entry holding the source's index, entry and domain name; source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim curConvTmp As New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With curConvTmp
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return curConvTmp
    End Function
#End Region

End Class
End Namespace
