' Converts a V53 user authentication setting into the V40 form, mostly by copying fields into the
' sub-objects dest already holds. Where V53 has values that V40 cannot express, ConvertItem
' rewrites them: combined authentication types, the "NdsOverTcpIp" server type, a "UserSelect"
' tracking mode and the string-valued function limits. The string limits are applied after the
' boolean copies, so for print, print send, copy, scan and fax send they decide the final flags.
' ConvertList converts one domain entry and is called once per entry of the server's domain list.
Namespace V53toV40.UserAuth
    Public Class CAuthSetting
#Region "DataConvert"
        ''' <summary>
        ''' Fills dest from source and returns it, creating dest when it is Nothing; because dest is
        ''' ByRef, the caller's variable also sees the new object. IsNeedTrack matters only when the
        ''' source tracking type is "UserSelect". CommonMode, AuthMode, ServerSetting, TrackMode,
        ''' PublicUserSetting and their FunctionLimit, print and send parts are written in place, so
        ''' dest must already carry them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV40.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            Dim objCAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting
            Dim objCommonMode As DataObjectV40.Device.UserAuth.Parameter.CCommonMode
            Dim objAuthMode As DataObjectV40.Device.UserAuth.Parameter.CAuthMode
            Dim objServerSetting As DataObjectV40.Device.UserAuth.Parameter.CServerSetting
            Dim iCount As Integer
            Dim objFunctionLimit As DataObjectV40.Device.UserAuth.Parameter.CFunctionLimit
            Dim objFunctionLimit53 As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
            Dim objTrackMode As DataObjectV40.Device.UserAuth.Parameter.CTrackMode
            Dim objPublicUserSetting As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objTotalPrint As DataObjectV40.Device.UserAuth.Parameter.CTotalPrint
            Dim objBwPrint As DataObjectV40.Device.UserAuth.Parameter.CBwPrint
            Dim objColorPrint As DataObjectV40.Device.UserAuth.Parameter.CColorPrint
            Dim objUserColorSend As DataObjectV40.Device.UserAuth.Parameter.CUserColorSend
            Dim objFunctionLimit5 As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit

            If (dest Is Nothing) Then dest = New DataObjectV40.Device.UserAuth.CAuthSetting

            objCAuthSetting = dest

            'CommonMode
            objCommonMode = objCAuthSetting.CommonMode
            objCommonMode.LimitAction = source.CommonMode.LimitAction
            objCommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            objCommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            objCommonMode = Nothing


            'AuthMode
            objAuthMode = objCAuthSetting.AuthMode
            ' "DeviceAndServer" becomes whatever DefaultAuthType holds, and "DeviceAndExtServer"
            ' becomes plain "Device"; every other type string is copied unchanged. For example, a
            ' source AuthType of "DeviceAndServer" with DefaultAuthType "Device" gives a V40
            ' AuthType of "Device".
            If source.AuthMode.AuthType = "DeviceAndServer" Then
                objAuthMode.AuthType = source.AuthMode.DefaultAuthType

            ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                objAuthMode.AuthType = "Device"
            Else
                objAuthMode.AuthType = source.AuthMode.AuthType
            End If

            objAuthMode.IsListOn = source.AuthMode.IsListOn
            objAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser

            objAuthMode.IsPublicUser = source.AuthMode.IsPublicUser
            objAuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin

            'ServerSetting
            objServerSetting = objAuthMode.ServerSetting
            ' Only the exact string "NdsOverTcpIp" is renamed to "Nds"; every other server type
            ' passes through unchanged.
            If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                objServerSetting.ServerType = "Nds"
            Else
                objServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType
            End If
            objServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            objServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            objServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree
            objServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext
            objServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            objServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            ' The domain list is replaced by a new one, so entries already on dest are dropped.
            ' Each source entry is converted by ConvertList and appended in source order, and an
            ' empty source list leaves the new list empty.
            objServerSetting.ActiveDirectoryDomainInfoList = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                objServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
            Next

            'ServerSetting.FunctionLimit
            objFunctionLimit = objServerSetting.FunctionLimit
            ' These boolean copies are provisional for print, scan, print send, copy and fax send,
            ' because the string checks below overwrite those five. Box, scan to USB and manual
            ' address input keep the copied values.
            objFunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
            objFunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
            objFunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
            objFunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
            objFunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
            objFunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
            objFunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
            objFunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
            objFunctionLimit53 = source.AuthMode.ServerSetting.FunctionLimit
            ' Each V53 string limit maps to a V40 flag by one rule: "Off" gives False, and any
            ' other string, such as "BlackOnly", gives True. Because this runs after the boolean
            ' copies, a source with IsEnablePrint False but EnablePrint2 "All" ends with
            ' IsEnablePrint True.
            If objFunctionLimit53.EnablePrint2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
            Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If
            If objFunctionLimit53.EnablePrintSend2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
            Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If
            If objFunctionLimit53.EnableCopy2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
            Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If
            If objFunctionLimit53.EnableScan2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
            Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
            End If
            If objFunctionLimit53.EnableFaxSend2 = "Off" Then
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
            Else
                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
            End If

            objFunctionLimit53 = Nothing
            objFunctionLimit = Nothing
            objServerSetting = Nothing
            objAuthMode = Nothing

            'CTrackModeの変換
            objTrackMode = objCAuthSetting.TrackMode
            ' The source tracking type is copied first. If it is "UserSelect", it is replaced with
            ' "OnWithUserAuthentication" when IsNeedTrack is True, or with "None" otherwise; other
            ' types stay as copied.
            objTrackMode.TrackType = source.TrackMode.TrackType

            If objTrackMode.TrackType = "UserSelect" Then
                If IsNeedTrack = True Then
                    objTrackMode.TrackType = "OnWithUserAuthentication"
                Else
                    objTrackMode.TrackType = "None"
                End If
            End If
            objTrackMode = Nothing

            'PublicUserSetting
            objPublicUserSetting = objCAuthSetting.PublicUserSetting
            ' Public user identity fields, password included, are copied unchanged.
            objPublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo
            objPublicUserSetting.UserType = source.PublicUserSetting.UserType
            objPublicUserSetting.Address = source.PublicUserSetting.Address
            objPublicUserSetting.UserName = source.PublicUserSetting.UserName
            objPublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword
            objPublicUserSetting.Password = source.PublicUserSetting.Password
            objPublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType
            objPublicUserSetting.TrackID = source.PublicUserSetting.TrackID
            objPublicUserSetting.TrackName = source.PublicUserSetting.TrackName
            objPublicUserSetting.IconID = source.PublicUserSetting.IconID

            'TotalPrintの設定
            objTotalPrint = objPublicUserSetting.TotalPrint
            objTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
            objTotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
            objTotalPrint = Nothing

            'BwPrintの設定
            objBwPrint = objPublicUserSetting.BwPrint
            objBwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            ' This IsPrint value, like ColorPrint.IsPrint below, is provisional: the check on the
            ' three print-type strings near the end always overwrites both. Limit and IsLimitOn
            ' are kept as copied.
            objBwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            objBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
            objBwPrint = Nothing

            'ColorPrintの設定
            objColorPrint = objPublicUserSetting.ColorPrint
            objColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            objColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            objColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
            objColorPrint = Nothing

            'ColorSendの設定
            objUserColorSend = objPublicUserSetting.ColorSend
            ' IsSend is likewise overwritten by the scan and fax check near the end.
            objUserColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
            objUserColorSend = Nothing

            'PublicUserSetting.FunctionLimit
            objFunctionLimit = objPublicUserSetting.FunctionLimit
            ' As with the server limits, five of these eight flags (print, scan, print send, copy
            ' and fax send) are replaced by the string rule that follows.
            objFunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
            objFunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
            objFunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
            objFunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
            objFunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
            objFunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
            objFunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
            objFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

            objFunctionLimit5 = source.PublicUserSetting.FunctionLimit
            ' Uses the same mapping as for the server limits: "Off" gives False and anything else
            ' gives True.
            If objFunctionLimit5.EnablePrint2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
            End If
            If objFunctionLimit5.EnablePrintSend2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
            End If
            If objFunctionLimit5.EnableCopy2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
            End If
            If objFunctionLimit5.EnableScan2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
            End If
            If objFunctionLimit5.EnableFaxSend2 = "Off" Then
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
            Else
                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
            End If

            ' Colour and black-and-white printing are derived from the three print-type strings,
            ' with "All" taking precedence over "BlackOnly". Any "All" enables both; otherwise any
            ' "BlackOnly" enables black-and-white only; otherwise both are off. For example,
            ' EnablePrint2 "BlackOnly", EnablePrintSend2 "Off" and EnableCopy2 "All" take the
            ' first branch because of the copy value, which sets both to True.
            If objFunctionLimit5.EnablePrint2 = "All" OrElse objFunctionLimit5.EnablePrintSend2 = "All" OrElse objFunctionLimit5.EnableCopy2 = "All" Then
                dest.PublicUserSetting.ColorPrint.IsPrint = True
                dest.PublicUserSetting.BwPrint.IsPrint = True
            ElseIf objFunctionLimit5.EnablePrint2 = "BlackOnly" OrElse objFunctionLimit5.EnablePrintSend2 = "BlackOnly" OrElse objFunctionLimit5.EnableCopy2 = "BlackOnly" Then
                dest.PublicUserSetting.ColorPrint.IsPrint = False
                dest.PublicUserSetting.BwPrint.IsPrint = True
            Else
                dest.PublicUserSetting.ColorPrint.IsPrint = False
                dest.PublicUserSetting.BwPrint.IsPrint = False
            End If

            ' Colour sending stays on unless both scan and fax send are "Off". For example,
            ' EnableScan2 "Off" with EnableFaxSend2 "BlackOnly" still gives IsSend True.
            If objFunctionLimit5.EnableScan2 = "Off" AndAlso objFunctionLimit5.EnableFaxSend2 = "Off" Then
                'スキャンとFax機能が両方制限されている場合、カラー送信しない
                dest.PublicUserSetting.ColorSend.IsSend = False
            Else
                dest.PublicUserSetting.ColorSend.IsSend = True
            End If
            objFunctionLimit5 = Nothing

            objFunctionLimit = Nothing
            objPublicUserSetting = Nothing

            objCAuthSetting = Nothing
            Return dest
        End Function

        ''' <summary>
        ''' Creates a new V40 domain entry and copies Index, Entry and the domain name unchanged.
        ''' Each call returns a new object, so entries are never shared between lists.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objCDataObject As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            objCDataObject = dest
            objCDataObject.Index = source.Index
            objCDataObject.Entry = source.Entry
            objCDataObject.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            objCDataObject = Nothing
            Return dest
        End Function
#End Region

    End Class
End Namespace
