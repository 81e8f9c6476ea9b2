' Converts the user authentication settings from V71 to V54 in one pass through ConvertItem, which
' fills a destination object section by section, creating it when Nothing. The sections are common
' mode, authentication mode with its server settings and function limits, tracking mode, and the
' public user with its print counters and function limits. Most values are copied as is. The
' authentication type, the server function limits and the tracking type are translated, the last
' one using the IsNeedTrack flag from the caller. ConvertList builds one Active Directory domain
' entry for the server settings list.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth

Namespace V71toV54.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack only matters when the source track type is "UserSelect". dest is ByRef, so a
        ''' new object created here is also handed back through the caller's variable, and the same
        ''' reference is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting
            Dim destclass As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting
            Dim destCommonMode As CCommonMode
            Dim destAuthMode As CAuthMode
            Dim destServerSetting As CServerSetting
            Dim destFunctionLimit As CFunctionLimit
            Dim destTrackMode As CTrackMode
            Dim destPublicUser As CAuthUserSetting
            Dim destTotalPrint As CTotalPrint
            Dim destBwPrint As CBwPrint
            Dim destColorPrint As CColorPrint
            Dim destColorSend As CUserColorSend
            Dim destPublicFunctionLimit As CFunctionLimit
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting
            End If
            ' The section locals are read from dest's properties and written through; setting them
            ' to Nothing afterwards only clears the local names, not dest's sections.
            destclass = dest
            destCommonMode = destclass.CommonMode
            destCommonMode.LimitAction = source.CommonMode.LimitAction
            destCommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            destCommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            destCommonMode = Nothing
            destAuthMode = destclass.AuthMode
            ' The V54 side gets "Device" in place of "DeviceAndExtServer"; every other auth type,
            ' "DeviceAndServer" included, is copied unchanged. Example: "DeviceAndExtServer"
            ' becomes "Device", while "Device" stays "Device".
            If source.AuthMode.AuthType = "DeviceAndServer" Then
                destAuthMode.AuthType = source.AuthMode.AuthType
            ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                destAuthMode.AuthType = "Device"
            Else
                destAuthMode.AuthType = source.AuthMode.AuthType
            End If
            ' The remaining auth-mode flags and the server identity fields below, including
            ' AuthenticationWithPassword and the default domain, are copied without change.
            destAuthMode.IsListOn = source.AuthMode.IsListOn
            destAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
            destAuthMode.IsPublicUser = source.AuthMode.IsPublicUser
            destAuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin
            destServerSetting = destAuthMode.ServerSetting
            destServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType
            destServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            destServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            destServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree
            destServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext
            destServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            destServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is replaced by a new one, so entries already in a supplied dest are
            ' dropped. Source entries are added in order, one new object each via ConvertList.
            destServerSetting.ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                destServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
            Next

            ' These Boolean copies are followed by the string-based block below, which writes the
            ' print, print-send, copy, scan and fax-send flags again through dest's property
            ' chain. Box, scan-to-USB, manual address input, auth device, mobile print, USB read
            ' and web browser keep the values copied here.
            destFunctionLimit = destServerSetting.FunctionLimit
            destFunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
            destFunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
            destFunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
            destFunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
            destFunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
            destFunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
            destFunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
            destFunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
            destFunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
            destFunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
            destFunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
            destFunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

            ' Each V71 "2" string field becomes a Boolean: only the exact value "Off" gives False,
            ' and any other value gives True. Example: EnablePrint2 = "Off" gives IsEnablePrint
            ' False, whatever the source's IsEnablePrint was.
            With source.AuthMode.ServerSetting.FunctionLimit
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

            destFunctionLimit = Nothing
            destServerSetting = Nothing
            destAuthMode = Nothing

            destTrackMode = destclass.TrackMode
            destTrackMode.TrackType = source.TrackMode.TrackType
            ' A V71 "UserSelect" track type is resolved from IsNeedTrack, which DataDataToV54
            ' fills from the bulk user-select option. True gives "OnWithUserAuthentication" and
            ' False gives "None"; other types pass through as copied.
            If destTrackMode.TrackType = "UserSelect" Then
                If IsNeedTrack = True Then
                    destTrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    destTrackMode.TrackType = "None"
                End If
            End If
            destTrackMode = Nothing


            ' The public user's identity, password and tracking fields, OverWritePassword
            ' included, are carried over exactly as the source holds them.
            destPublicUser = destclass.PublicUserSetting
            destPublicUser.AuthNo = source.PublicUserSetting.AuthNo
            destPublicUser.UserType = source.PublicUserSetting.UserType
            destPublicUser.Address = source.PublicUserSetting.Address
            destPublicUser.UserName = source.PublicUserSetting.UserName
            destPublicUser.OverWritePassword = source.PublicUserSetting.OverWritePassword
            destPublicUser.Password = source.PublicUserSetting.Password
            destPublicUser.TargetTrackType = source.PublicUserSetting.TargetTrackType
            destPublicUser.TrackID = source.PublicUserSetting.TrackID
            destPublicUser.TrackName = source.PublicUserSetting.TrackName
            destPublicUser.IconID = source.PublicUserSetting.IconID

            ' Total, black-and-white and colour print limits and the colour-send flag are copied
            ' field for field into the objects dest's public user already holds; no limit is
            ' checked or rescaled.
            destTotalPrint = destPublicUser.TotalPrint
            destTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
            destTotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
            destTotalPrint = Nothing

            destBwPrint = destPublicUser.BwPrint
            destBwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            destBwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            destBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
            destBwPrint = Nothing

            destColorPrint = destPublicUser.ColorPrint
            destColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            destColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            destColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
            destColorPrint = Nothing

            destColorSend = destPublicUser.ColorSend
            destColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
            destColorSend = Nothing

            ' All limits for the public user come from PublicUserSetting.
            destPublicFunctionLimit = destPublicUser.FunctionLimit
            destPublicFunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
            destPublicFunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
            destPublicFunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
            destPublicFunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
            destPublicFunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

            ' Unlike the server function limits, these are copied directly, with no translation of
            ' "Off" values.
            destPublicFunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            destPublicFunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput

            destPublicFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            destPublicFunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
            destPublicFunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
            destPublicFunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
            destPublicFunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
            destPublicFunctionLimit = Nothing


            destPublicUser = Nothing
            destclass = Nothing


            Return dest

        End Function
        ''' <summary>
        ''' Builds a new V54 domain entry with the same index, entry and domain name. ConvertItem
        ''' calls it once per source list item, so the order of the source list is kept.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim destclass As New CActiveDirectoryDomainInfo
            With destclass
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return destclass
        End Function
    End Class
End Namespace
