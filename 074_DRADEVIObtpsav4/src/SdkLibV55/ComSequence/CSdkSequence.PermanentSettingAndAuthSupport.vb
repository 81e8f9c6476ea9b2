' Reads a device's permanent settings, its stamp file list, its user accounts and its user
' counters over the OpenAPI request channel, and copies the parsed replies into
' m_targetDevice.DeviceDataB02. It also answers which authentication, card and tracking features
' that loaded data says are active. Each getter builds an XML request carrying m_AuthKey, logs it,
' sends it through m_Req.Request, then logs the reply and stores it in m_Response. On an ack, a
' CMessageUtility parser fills the matching data object; on a non-ack, m_Fault is loaded and
' GetOpenApiError is called. Exceptions raised while sending or parsing are caught and reported as
' a False result, and the isSupport and getCardType helpers only read data that earlier fetches
' have loaded.
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.OperateSharpPlugin.CardPluginInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger

Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "#member"

        ' 	[CLSCompliant(False)]はAssemblyInfoに追加

#End Region

#Region "GetDevicePermanentSetting_Tsi"
        ''' <summary>
        ''' Fetches the "Tsi" permanent-setting block into PermanentSetting.Tsi. It returns True
        ''' only when the device acks and SetTsi accepts the reply. A fault reply or an exception
        ''' gives False, and in both cases LastError is left as it was.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            Dim strReq As String
            Dim out_strRes As String
            Dim iRet As Integer
            Dim iCookie As Integer

            ' RequestItem picks which permanent-setting block the device returns; here {0} is
            ' m_AuthKey and {1} is "Tsi", and the sibling getters differ only in this item.
            strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>{0}" _
                & "</AuthKey></OperatorInfo>" _
                & "<RequestItem>{1}</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey _
                , "Tsi" _
            )
            ' The cookie is reset to zero before every request.
            iCookie = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", strReq)
                ' The first argument names the message and matches the root element of strReq, as
                ' it does in every getter here.
                out_strRes = m_Req.Request("AppReqGetDevicePermanentSetting", iRet, iCookie, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", out_strRes)

                ' The reply is stored before the ack check, so m_Response holds the raw reply even
                ' after a fault. If Request throws, m_Response keeps the previous call's reply.
                m_Response = out_strRes
                ' The success entry is logged before parsing, so a logged success can still be
                ' followed by a False return when SetTsi rejects the reply.
                If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                    log("GetTsiSetting", True)
                    If Not Utility.CMessageUtility.SetTsi(out_strRes _
                            , m_MessageNamespace _
                            , m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) Then
                        Return False
                    End If
                Else
                    ' On a non-ack reply the fault is parsed into m_Fault before GetOpenApiError
                    ' runs, and the Tsi object is not touched.
                    m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetTsiSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' The exception path neither refreshes m_Fault nor calls GetOpenApiError, so
                ' m_Fault still holds whatever an earlier call left there.
                log("GetTsiSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region
#Region "GetDevicePermanentSetting_Scan"
        ''' <summary>
        ''' Same flow as the Tsi getter, for the "Scan" block parsed into PermanentSetting.Scan,
        ''' except that a fault reply also sets LastError.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim strReq As String
            Dim out_strRes As String
            Dim iRet As Integer
            Dim iCookie As Integer

            strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>{0}" _
                & "</AuthKey></OperatorInfo>" _
                & "<RequestItem>{1}</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey _
                , "Scan" _
            )
            iCookie = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", strReq)
                out_strRes = m_Req.Request("AppReqGetDevicePermanentSetting", iRet, iCookie, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", out_strRes)

                m_Response = out_strRes
                If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                    log("GetScanSetting", True)
                    If Not Utility.CMessageUtility.SetScan(out_strRes _
                            , m_MessageNamespace _
                            , m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    ' Among the permanent-setting getters, only this one and the Fax getter set
                    ' LastError on a fault reply. The exception path below does not set it.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetScanSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "[Get]File/SystemInformation[File list](Stamp)"
        ''' <summary>
        ''' Fetches the "Stamp" entries through AppReqGetFileInfo with an OffsetList condition, and
        ''' parses them into PermanentSetting.FileListStamp.
        ''' </summary>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            Dim strReq As String
            Dim out_strRes As String
            Dim iRet As Integer
            Dim iCookie As Integer
            ' Start is 1-based and Length is 8, so the one request asks for entries 1 through 8.
            ' There is no paging loop, so entries past the eighth are never requested by this
            ' method.
            Dim [Start] As Integer = 1
            Dim Length As Integer = 8


            ' {2} is the ObtainCondition type "OffsetList", and {3}/{4} fill the OffsetRange; for
            ' example, Start 1 and Length 8 give <Start>1</Start><Length>8</Length>.
            strReq = String.Format("<AppReqGetFileInfo>" _
                & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                & "<RequestItem>{1}</RequestItem>" _
                & "<ObtainCondition>" _
                & "<Type>{2}</Type>" _
                & "<OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange>" _
                & "</ObtainCondition>" _
                & "</AppReqGetFileInfo>" _
                , m_AuthKey _
                , "Stamp" _
                , "OffsetList" _
                , [Start] _
                , Length _
            )
            iCookie = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", strReq)
                out_strRes = m_Req.Request("AppReqGetFileInfo", iRet, iCookie, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", out_strRes)

                m_Response = out_strRes
                If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                    log("GetFileInfStamp", True)

                    ' The parser gets the whole reply plus the target object, and a False from it
                    ' makes the getter return False even though the device acked.
                    If Not Utility.CMessageUtility.SetFileListStamp(out_strRes _
                            , m_MessageNamespace _
                            , m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) Then
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFileInfStamp", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetFileInfStamp", False)
                Return False
            End Try

            Return True
        End Function
#End Region
#Region "GetDevicePermanentSetting_Fax"
        ''' <summary>
        ''' Same flow as the Tsi getter, for the "Fax" block into PermanentSetting.Fax. A fault
        ''' reply also sets LastError to GET_OPTION.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            Dim strReq As String
            Dim out_strRes As String
            Dim iRet As Integer
            Dim iCookie As Integer

            strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>{0}" _
                & "</AuthKey></OperatorInfo>" _
                & "<RequestItem>{1}</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey _
                , "Fax" _
            )
            iCookie = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", strReq)
                out_strRes = m_Req.Request("AppReqGetDevicePermanentSetting", iRet, iCookie, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", out_strRes)

                m_Response = out_strRes
                If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                    ' The log name "GetFaxSetting" is shared with the NetworkFax and IFax getters,
                    ' so those log entries cannot be told apart by name.
                    log("GetFaxSetting", True)
                    If Not Utility.CMessageUtility.SetFax(out_strRes _
                            , m_MessageNamespace _
                            , m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) Then
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region
#Region "GetDevicePermanentSetting_HeaderFooterInf"
        ''' <summary>
        ''' Fetches the "HeaderFooter" block into PermanentSetting.HeaderFooterInf, then runs an
        ''' extra check that links that data to the address data.
        ''' </summary>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            Dim strReq As String
            Dim out_strRes As String
            Dim iRet As Integer
            Dim iCookie As Integer

            strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>{0}" _
                & "</AuthKey></OperatorInfo>" _
                & "<RequestItem>{1}</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey _
                , "HeaderFooter" _
            )
            iCookie = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", strReq)
                out_strRes = m_Req.Request("AppReqGetDevicePermanentSetting", iRet, iCookie, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", out_strRes)

                m_Response = out_strRes
                If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                    log("GetHeaderFooterInf", True)
                    ' Only after SetHeaderFooterInf succeeds is CheckHeaderHooterEnable run, with
                    ' the freshly parsed header/footer data and Address.ProgramKeyCollection. The
                    ' check therefore sees whatever ProgramKeyCollection holds at that moment.
                    If Not Utility.CMessageUtility.SetHeaderFooterInf(out_strRes _
                            , m_MessageNamespace _
                            , m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) Then
                        Return False
                    Else
                        '-- Add 2012.07.04 -------------------------------------------------------
                        Utility.CMessageUtility.CheckHeaderHooterEnable( _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, _
                            m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
                        '-------------------------------------------------------------------------
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "GetDevicePermanentSetting_NetworkFax"
        ''' <summary>
        ''' Fetches the "NetworkFax" block into NetworkFaxPermanentInf and mirrors two of its
        ''' fax-type flags into DeviceDetailInfo.SupportFunction. Unlike the other getters, it
        ''' returns True on a fault reply.
        ''' </summary>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            Dim strReq As String
            Dim out_strRes As String
            Dim iRet As Integer
            Dim iCookie As Integer

            strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>{0}" _
                & "</AuthKey></OperatorInfo>" _
                & "<RequestItem>{1}</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey _
                , "NetworkFax" _
            )
            iCookie = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", strReq)
                out_strRes = m_Req.Request("AppReqGetDevicePermanentSetting", iRet, iCookie, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", out_strRes)
                ' Here m_Response is stored before the ack test, as in the other getters.
                m_Response = out_strRes

                If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                    log("GetFaxSetting", True)
                    ' The SupportFunction flags are updated only when this parse succeeds. If
                    ' SetNetworkFax returns False, the flags keep their previous values.
                    If Not Utility.CMessageUtility.SetNetworkFax(out_strRes _
                            , m_MessageNamespace _
                            , m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) Then
                        Return False
                    Else
                        '-- Add 2016.04.29 ------------------------------------------
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax Then
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                        Else
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                        End If
                        ' IsSupportSipAdapter copies IsFaxTypeSipFax in the same way, and is
                        ' overwritten on every successful parse.
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax Then
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        Else
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        End If
                        '------------------------------------------------------------
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' A fault reply still reports success here, so a caller's sequence carries on.
                    ' m_Fault is loaded and GetOpenApiError has run, but the network-fax data and
                    ' SupportFunction flags are unchanged.
                    Return True
                End If
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "GetDevicePermanentSetting_IFax"
        ''' <summary>
        ''' Fetches the "Ifax" block into PermanentSetting.Ifax, using the same flow as the Tsi
        ''' getter.
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            ' When isSupportInternetFax reports False, no request is sent and True is returned. An
            ' unsupported feature therefore counts as success, and PermanentSetting.Ifax keeps its
            ' current contents.
            If Not isSupportInternetFax() Then
                Return True
            End If

            Dim strReq As String
            Dim out_strRes As String
            Dim iRet As Integer
            Dim iCookie As Integer

            ' The item is sent spelled "Ifax" with a lowercase f.
            strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>{0}" _
                & "</AuthKey></OperatorInfo>" _
                & "<RequestItem>{1}</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey _
                , "Ifax" _
            )
            iCookie = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", strReq)
                out_strRes = m_Req.Request("AppReqGetDevicePermanentSetting", iRet, iCookie, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", out_strRes)

                m_Response = out_strRes
                If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                    log("GetFaxSetting", True)
                    If Not Utility.CMessageUtility.SetIFax(out_strRes _
                            , m_MessageNamespace _
                            , m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) Then
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "Confirm respective Smart Setting that is already obtained from the device"
#Region "Confirming to support user Authentication and Track Authentication"
        ''' <summary>
        ''' True only when SimpleAuthenticateMode is UserAuthAndTrack; every other mode, including
        ''' UserAuth alone, gives False.
        ''' </summary>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            Dim eAuthmode As DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            If eAuthmode <> DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If
            Return True
        End Function
#End Region

#Region "Confirming to support user Authentication"
        ''' <summary>
        ''' UserAuth and UserAuthAndTrack give True, while TrackAccount, MiddleServer and None give
        ''' False. Any other enum value matches no Case, so result keeps its default of False.
        ''' </summary>
        Protected Function isSupportUser() As Boolean
            Dim authType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            Dim eAuthmode As DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            Dim result As Boolean

            Select Case eAuthmode
                Case DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    result = False
                Case DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    result = False
                Case DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    result = False
                Case DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    result = True
                Case DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    result = True
            End Select

            Return result
        End Function

        ''' <summary>
        ''' Only TrackAccount and MiddleServer give False. None, UserAuth, UserAuthAndTrack and any
        ''' other value fall to Case Else and give True. An exception while walking the
        ''' m_targetDevice chain also yields False.
        ''' </summary>
        Protected Function isSupportPublicUser() As Boolean
            Try
                Dim eAuthmode As DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Select Case eAuthmode
                    Case DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                        Return False
                    Case Else
                        Return True
                End Select
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "Confirming to support Authentication Device"
        ''' <summary>
        ''' Reads two settings: the authentication type from AuthSetting, and the device
        ''' authentication method from PermanentSetting. Both must have been loaded for the answer
        ''' to reflect the device.
        ''' </summary>
        Protected Function isSupportAuthDevice() As Boolean
            Dim devAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            'ADD--2017.03.27 ----------------------------
            Dim devAuthMode As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' With AuthType "DeviceAndExtServer", False is returned before the method is looked
            ' at. For example, "CardAuth" under that type still gives False.
            If devAuthMode = "DeviceAndExtServer" Then
                Return False
            End If
            '---------------------------------------------
            If devAuthMethod Is Nothing OrElse "".Equals(devAuthMethod) Then
                Return False
            End If

            ' String.Equals is an ordinal, case-sensitive comparison, so "biometricauth" or
            ' "CardAuth " does not match and falls through to False.
            If devAuthMethod.Equals("BiometricAuth") Then
                Return True
            End If

            If devAuthMethod.Equals("CardAuth") Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Returns the stored AuthDataType directly, without checking DeviceAuthMethod, unlike
        ''' getCardType.
        ''' </summary>
        Protected Function GetAuthDataType() As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' The second card data type comes from AuthDataCardType2, a separate field from
        ''' AuthDataType.
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

#Region "Confirming to support Authentication Device and Card Type"
        ''' <summary>
        ''' Unlike isSupportAuthDevice, this ignores AuthType. It returns True for "BiometricAuth"
        ''' even when AuthType is "DeviceAndExtServer".
        ''' </summary>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            Dim devAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If devAuthMethod Is Nothing OrElse "".Equals(devAuthMethod) Then
                Return False
            End If

            If devAuthMethod.Equals("BiometricAuth") Then
                Return True
            End If

            Return False
        End Function
#End Region

#Region "Confirming to support Authentication Device and Card Type"
        ''' <summary>
        ''' Same as the biometric check but for "CardAuth", and it also ignores AuthType.
        ''' </summary>
        Protected Function isSupportAuthDeviceCard() As Boolean
            Dim devAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If devAuthMethod Is Nothing OrElse "".Equals(devAuthMethod) Then
                Return False
            End If

            If devAuthMethod.Equals("CardAuth") Then
                Return True
            End If

            Return False
        End Function
#End Region

#Region "Get Card Type"
        ''' <summary>
        ''' Returns CardAuthSetting.CardType only when the method is exactly "CardAuth".
        ''' BiometricAuth, null, empty or an unknown method all give "", and AuthType is not
        ''' consulted.
        ''' </summary>
        Protected Function getCardType() As String
            Dim devAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If devAuthMethod Is Nothing OrElse "".Equals(devAuthMethod) Then
                Return ""
            End If

            If devAuthMethod.Equals("BiometricAuth") Then
                Return ""
            End If

            If devAuthMethod.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If

            Return ""
        End Function
        ''' <summary>
        ''' Same rules as getCardType, but reads CardAuthSetting.CardType2.
        ''' </summary>
        Protected Function getCardType2() As String
            Dim devAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If devAuthMethod Is Nothing OrElse "".Equals(devAuthMethod) Then
                Return ""
            End If

            If devAuthMethod.Equals("BiometricAuth") Then
                Return ""
            End If

            If devAuthMethod.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            End If

            Return ""
        End Function
#End Region

#End Region
#End Region

#Region "Confirming to support Track Authentication"
        ''' <summary>
        ''' False when TrackType is "None" or the simple mode is MiddleServer; otherwise True. For
        ''' example, TrackType "Password" with mode UserAuth gives True.
        ''' </summary>
        Protected Function isSupportTrack() As Boolean
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If trackType.Equals("None") Then
                Return False
            End If
            Dim eAuthmode As DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            If eAuthmode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Exact, case-sensitive match on "Password"; any other TrackType, including "None", gives
        ''' False.
        ''' </summary>
        Protected Function isTrackTypePasswordOnly() As Boolean
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If trackType.Equals("Password") Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "GetUserAuthSetting"
        ''' <summary>
        ''' Loads users page by page into Authentication.UserCollection. When isSupportUser is False
        ''' it returns True without sending anything. This method never clears UserCollection
        ''' itself.
        ''' </summary>
        Public Function GetUserAuthSetting() As Boolean
            If Not isSupportUser() Then
                Return True
            End If

            Dim strReq As String
            Dim out_strRes As String
            Dim iCookie As Integer = 0
            Dim RetUserCount As Integer = 0
            ' The value 1000 is passed as the third argument of Request on every page.
            Dim iTimeOut As Integer = 1000
            Dim MaxCountAtOnce As Integer = 100
            Dim EndFlg As Boolean
            Dim i_StartOffset As Integer = 0

            EndFlg = False
            Try
                ' For AuthType "DeviceAndExtServer", every page start is shifted by 30000, so the
                ' first page starts at 30001 instead of 1.
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                    i_StartOffset = 30000
                End If
                ' At most 10 pages of 100 are requested, so one call reads up to 1000 users. A
                ' device with more users is cut off after the tenth page.
                For loopcount As Integer = 1 To 10

                    ' Start is (loopcount - 1) * 100 + 1 + offset, so pages begin at 1, 101, ...,
                    ' 901, or at 30001, ..., 30901 with the offset. BackUp and BackUpPassword are
                    ' sent with every page.
                    strReq = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey, (loopcount - 1) * MaxCountAtOnce + 1 + i_StartOffset, MaxCountAtOnce)
                    myLogger.XmlLog("GetUserAuthSetting_In", strReq)
                    out_strRes = m_Req.Request("AppReqGetUserAuthSetting", iCookie, iTimeOut, strReq)
                    myLogger.XmlLog("GetUserAuthSetting_Out", out_strRes)
                    m_Response = out_strRes
                    If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                        ' SetUserList receives the page reply and UserCollection, and its return
                        ' value is taken as the number of users read from this page.
                        RetUserCount = Utility.CMessageUtility.SetUserList(out_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)
                        ' A short page ends the loop. For example, 250 users give pages of 100,
                        ' 100 and 50, and the third stops it; exactly 200 users need a third
                        ' request that returns 0.
                        If (EndFlg = False AndAlso RetUserCount < MaxCountAtOnce) Then
                            Exit For
                        End If
                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserAuthSetting", False)
                        ' Under "DeviceAndExtServer", a fault ends paging but returns True,
                        ' keeping users read from earlier pages; otherwise it returns False.
                        ' m_Fault is loaded either way.
                        If ("DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType)) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An exception mid-paging returns False, but users already added by earlier pages
                ' stay in UserCollection.
                log("GetUserAuthSetting", False)
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "GetUserCounter"
        ''' <summary>
        ''' Reads per-user counters in pages of 100 and hands them to SetUserCounter, together with
        ''' UserCollection and an AuthNo index. When isSupportUser is False it returns True without
        ''' sending anything.
        ''' </summary>
        Public Function GetUserCounter() As Boolean
            If Not isSupportUser() Then
                Return True
            End If

            Dim strReq As String
            Dim out_strRes As String
            Dim iCookie As Integer = 0
            Dim RetUserCount As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim MaxCountAtOnce As Integer = 100
            Dim EndFlg As Boolean
            ' Maps AuthNo to its position in UserCollection.
            Dim userIndex As New Hashtable
            Dim i_StartOffset As Integer = 0

            EndFlg = False
            Try
                ' Same 30000 shift as GetUserAuthSetting, so counter pages start at the same
                ' offsets as the user pages.
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                    i_StartOffset = 30000
                End If
                ' The index is built once, before paging, from the users already in
                ' UserCollection, such as those loaded by GetUserAuthSetting. A repeated AuthNo
                ' keeps the later position.
                For idx As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    userIndex(m_targetDevice.DeviceDataB02.Authentication.UserCollection(idx).AuthUserSetting.AuthNo) = idx
                Next

                For loopcount As Integer = 1 To 10
                    ' Page starts follow the same formula as the user list: 1, 101, ..., 901 plus
                    ' any offset, for at most 10 pages.
                    strReq = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", m_AuthKey, (loopcount - 1) * MaxCountAtOnce + 1 + i_StartOffset, MaxCountAtOnce)
                    myLogger.XmlLog("GetUserCounter_In", strReq)
                    out_strRes = m_Req.Request("AppReqGetAuthCounter", iCookie, iTimeOut, strReq)
                    myLogger.XmlLog("GetUserCounter_Out", out_strRes)
                    m_Response = out_strRes
                    If (Utility.CMessageUtility.IsAck(out_strRes, m_MessageNamespace)) Then
                        ' The returned count drives the loop exit exactly as in
                        ' GetUserAuthSetting; a page returning fewer than 100 ends the paging.
                        RetUserCount = Utility.CMessageUtility.SetUserCounter(out_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, userIndex)
                        log("GetUserCounter", True)
                        If (EndFlg = False AndAlso RetUserCount < MaxCountAtOnce) Then
                            Exit For
                        End If
                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(out_strRes, m_MessageNamespace)
                        GetOpenApiError()
                        ' Unlike GetUserAuthSetting, there is no DeviceAndExtServer exemption
                        ' here. Any fault sets LastError to GETAUTH_USER_COUNTER and returns
                        ' False, and counters from earlier pages stay applied.
                        Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetUserCounter", False)
                        Return False
                    End If
                Next
            Catch ex As Exception
                log("GetUserCounter", False)
                Return False
            End Try
            Return True
        End Function
#End Region

    End Class
End Namespace
