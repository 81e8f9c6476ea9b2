' Reads and writes a device's permanent settings through the request object m_Req, one XML request
' per settings group. Each getter builds an AppReqGetDevicePermanentSetting or AppReqGetFileInfo
' message carrying m_AuthKey, logs it, sends it and stores the raw reply in m_Response; on an Ack
' it hands the reply to a CMessageUtility parser that fills a group under
' m_targetDevice.DeviceDataB02. Writers take their values from m_targetDevice.DeviceData or from a
' passed device, and add m_LockKey. On a non-Ack reply, m_Fault is filled from the reply and
' GetOpenApiError is called before the method decides its Boolean result, and that result differs
' from group to group. The protected isSupport helpers classify the authentication mode held in
' DeviceDataB02, so their answers follow whatever was last read into it.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Data


Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"


#End Region

#Region "Property"

        ''' <summary>
        ''' åĦķïŗGet Permanent Setting Nodeæ§ãŪéĐį¨ã§ãŧ
        ''' </summary>
        ''' <constEnums>åĦķïŧ10202ã10203ã10204</constEnums>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            ' Reads the authentication-device settings into DeviceDataB02's
            ' PermanentSetting.AuthDeviceSetting. The result is False only when the parser rejects
            ' an Ack reply or an exception is thrown. A refusal from the device still yields True
            ' after its fault is recorded, so the return value alone does not tell a refusal from
            ' success; m_Fault and GetOpenApiError carry that information.
            Dim ret As Boolean
            ' Unlike the write requests in this file, this message carries no LockKey. It is built
            ' before the early-return check below, so it is built even when no request is sent.
            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "<RequestItem>" & "AuthDevice" & "</RequestItem>" & _
                                       "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            'Node, Item is Always the Empty
            Dim strCardType As String = ""
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            ' When the simple authentication mode held in DeviceDataB02 is None, no request is
            ' sent, True is returned and AuthDeviceSetting keeps its previous contents. The
            ' outcome therefore depends on what DeviceDataB02 holds at call time.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                Return True
            End If

            ' The card type is looked up before the Try, so an exception from
            ' isSupportAuthDeviceCard or getCardType propagates to the caller instead of becoming
            ' False.
            If isSupportAuthDeviceCard() Then
                strCardType = getCardType()
            End If

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", strMessage)
                ' Node and item are both 0 here. m_Response is overwritten by every request made
                ' in this file, so it holds only the latest raw reply.
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", strResponse)
                m_Response = strResponse

                If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetAuthDeviceSetting", True)

                    ' SetAuthDevice fills AuthDeviceSetting from the reply together with the card
                    ' type. A False from it jumps to L_END with ret False, skipping the ret = True
                    ' below.
                    If Utility.CMessageUtility.SetAuthDevice(strResponse, m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, strCardType) = False Then
                        ret = False
                        GoTo L_END
                    End If
                Else
                    ' A non-Ack reply is decoded into m_Fault and GetOpenApiError is called, but
                    ' ret is then set True, so a refused read is reported to the caller as
                    ' success.
                    Me.m_Fault = CMessageUtility.GetFault( _
                        strResponse, Me.m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetAuthDeviceSetting", False)
                    ret = True
                    GoTo L_END
                End If

                ret = True

            Catch ex As Exception
                ret = False
            End Try

' Both GoTo statements above land here, so ret is returned without passing through ret = True.
L_END:
            Return ret

        End Function

        ''' <summary>
        ''' Write Permanent Setting Nodeæ§ãŪæ¸ãčūžãŋåĶį
        ''' </summary>
        ''' <returns>true if success, false if failed.</returns>
        ''' <constEnums>åĦķïŧ10202ã10203ã10204</constEnums>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            ' Writes AuthDeviceSetting to the device. Unlike the getter, it reads the values from
            ' DeviceData rather than DeviceDataB02, so changes must be made on DeviceData for them
            ' to be sent. It returns True on an Ack, on the one tolerated fault below, or when
            ' there is nothing to write.
            Dim ret As Boolean
            Dim strResponse As String
            Dim strRequestMessage As String
            'Node, Item not need to write Always the Empty
            Dim intNode, intItem As Integer
            intNode = 0
            intItem = 0

            Try

                ' An AuthDataType of None means no request is sent and True is returned. This
                ' check is inside the Try, so an exception while reading the setting chain yields
                ' False.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If

                ' GetAuthDeviceSettingMessage produces the inner XML, which is placed after
                ' RequestItem in the set request. strRequestMessage holds first this fragment and
                ' then, after the assignment below, the full message.
                strRequestMessage = Utility.CMessageUtility.GetAuthDeviceSettingMessage( _
                             m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)
                ''åĶį
                Dim strRtn As String = "<AppReqSetDevicePermanentSetting>" & _
                      "<OperatorInfo>" & _
                      "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<LockKey>" & m_LockKey & "</LockKey>" & _
                      "<RequestItem>" & "AuthDevice" & "</RequestItem>" & _
                      strRequestMessage & _
                      "</AppReqSetDevicePermanentSetting>"
                strRequestMessage = strRtn


                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", strRequestMessage)
                ' Node and item are both 0, as for the matching read.
                strResponse = m_Req.Request("AppReqSetDevicePermanentSetting", intNode, intItem, strRequestMessage)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteAuthDeviceSetting", False)
                    ' A refusal whose ErrorDescription equals exactly "CardType can be only
                    ' updatable by ConfigFile" falls through to ret = True. The comparison is
                    ' ordinal and case-sensitive, so "cardtype can be only updatable by
                    ' configfile", or the text with a trailing space, returns False. A Nothing
                    ' description also returns False, because String.Equals(Nothing) is False.
                    If Not "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                        Return False
                    End If
                End If

CheckBufAndRtn:
                ret = True

            Catch ex As Exception
                ' Exceptions, including any raised while reading the fault detail above, are
                ' logged as a failed write and return False.
                log("WriteAuthDeviceSetting", False)
                ret = False
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Write Permanent Setting Nodeæ§ãŪæ¸ãčūžãŋåĶį(SDK)
        ''' </summary>
        ''' <returns>true if success, false if failed.</returns>
        ''' <constEnums>åĶį10181ã10182</constEnums>
        Public Function WriteAuthentication() As Boolean
            ' Sends the whole authentication setting of m_targetDevice.DeviceData. The third
            ' argument to GetAuthSettingMessage is the device's IsAllowIPFilterSetting support
            ' flag as it stands in DeviceDetailInfo at call time, so that input comes from the
            ' device's recorded capabilities and not from the caller.
            Dim ret As Boolean
            Dim strResponse As String
            Dim strRequestMessage As String

            Try
                Dim authSetting As CAuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting

                Dim strAuthSettingMessage As String

                Dim hasIPFix As Boolean

                hasIPFix = Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                strAuthSettingMessage = Utility.CMessageUtility.GetAuthSettingMessage( _
                    authSetting, Me.m_MessageNamespace, hasIPFix)


                ''åĶį
                Dim strRtn As String = "<AppReqSetDevicePermanentSetting>" & _
                      "<RequestItem>" & "Authentication" & "</RequestItem>" & _
                      "<OperatorInfo>" & _
                      "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<LockKey>" & m_LockKey & "</LockKey>" & _
                      strAuthSettingMessage & _
                      "</AppReqSetDevicePermanentSetting>"
                strRequestMessage = strRtn

                Me.myLogger.XmlLog("WriteAuthentication_In", strRequestMessage)
                ' This request uses node 0 and item 1000 instead of the 0, 0 pair used by the
                ' other requests in this file. Both WriteAuthentication overloads send the same
                ' pair.
                strResponse = Me.m_Req.Request("AppReqSetDevicePermanentSetting", 0, 1000, strRequestMessage)
                Me.myLogger.XmlLog("WriteAuthentication_Out", strResponse)

                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    ' A refusal stores the fault, runs GetOpenApiError and returns False at once.
                    ' Unlike the AuthDevice write, no fault is tolerated here.
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:
                ret = True
            Catch ex As Exception

                ' Exceptions return False without a log entry, while the overload below logs
                ' "SetAuthPermanentSetting" as failed.
                ret = False
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Write Permanent Setting Nodeæ§ãŪæ¸ãčūžãŋåĶį(CDevice)
        ''' </summary>
        ''' <returns>true if success, false if failed.</returns>
        Public Function WriteAuthentication(_Device As CDevice, CanNoAuthPrintFilter As Boolean) As Boolean
            ' Sends the same request as the parameterless overload, but the settings come from the
            ' passed device and the third argument to GetAuthSettingMessage comes from
            ' CanNoAuthPrintFilter instead of the target device's IsAllowIPFilterSetting. The
            ' AuthKey, LockKey, reply, m_Fault and error state all belong to this sequence, not to
            ' _Device.
            Dim ret As Boolean
            Dim strResponse As String
            Dim strRequestMessage As String

            Try
                Dim strAuthSettingMessage As String

                ' A Nothing _Device throws when its DeviceData is read; that happens inside the
                ' Try and yields False with a failure log.
                strAuthSettingMessage = Utility.CMessageUtility.GetAuthSettingMessage( _
                    _Device.DeviceData.Authentication.AuthSetting, Me.m_MessageNamespace, CanNoAuthPrintFilter)


                ''åĶį
                Dim strRtn As String = "<AppReqSetDevicePermanentSetting>" & _
                      "<RequestItem>" & "Authentication" & "</RequestItem>" & _
                      "<OperatorInfo>" & _
                      "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                      "</OperatorInfo>" & _
                      "<LockKey>" & m_LockKey & "</LockKey>" & _
                      strAuthSettingMessage & _
                      "</AppReqSetDevicePermanentSetting>"
                strRequestMessage = strRtn

                ' These log tags differ from those of the parameterless overload, which is how the
                ' two calls are told apart in the XML log; the success or failure log name
                ' "SetAuthPermanentSetting" is shared.
                Me.myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", strRequestMessage)
                strResponse = Me.m_Req.Request("AppReqSetDevicePermanentSetting", 0, 1000, strRequestMessage)
                Me.myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", strResponse)

                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:
                ret = True
            Catch ex As Exception
                Me.log("SetAuthPermanentSetting", False)
                ret = False
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' TsiNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            ' Reads the TSI settings into DeviceDataB02's PermanentSetting.Tsi. Unlike the
            ' AuthDevice read, a refusal or a parser rejection returns False.
            Dim ret As Boolean

            ' Devices for which the shared CDevice.IsSparrow_1_2_SFP_Device check on SysObjectId
            ' is true skip the request entirely and report True. Fax and NetworkFax make the same
            ' check through the instance method on m_targetDevice.
            If CDevice.IsSparrow_1_2_SFP_Device(Me.m_targetDevice.SysObjectId) Then
                Return True
            End If

            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "Tsi" & "</RequestItem>" & _
                                               "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", strMessage)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetTsiSetting", True)
                    If Utility.CMessageUtility.SetTsi( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) = False Then
                        ret = False
                        Return ret
                    End If

                Else
                    ' The fault is recorded before GetOpenApiError is called; every method in this
                    ' file keeps that order.
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetTsiSetting", False)
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:
                ret = True

            Catch ex As Exception
                Me.log("GetTsiSetting", False)
                ret = False
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' ScanNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            ' Reads the scan settings into DeviceDataB02's PermanentSetting.Scan. There is no
            ' device check, so a request is always sent.
            Dim ret As Boolean
            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "Scan" & "</RequestItem>" & _
                                               "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", strMessage)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetScanSetting", True)
                    If Utility.CMessageUtility.SetScan( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = False Then
                        ret = False
                        Return ret
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetScanSetting", False)
                    ' LastError is assigned after GetOpenApiError, so on a refusal the caller
                    ' always finds ESDKLIBERROR.GET_OPTION there, whatever that call did. Fax and
                    ' CommonPaperHandling do the same, while Tsi, FileListStamp, HeaderFooterInf
                    ' and IFax do not assign LastError themselves.
                    LastError = ESDKLIBERROR.GET_OPTION
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:
                ret = True

            Catch ex As Exception
                Me.log("GetScanSetting", False)
                ret = False
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' FileListStampNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean

            ' Reads stamp file information with an AppReqGetFileInfo request instead of a
            ' permanent-setting request, and stores the parsed result in
            ' PermanentSetting.FileListStamp.
            Dim ret As Boolean
            ' iStart and iLength are concatenated into the XML as decimal text, so the range sent
            ' is Start 1, Length 8. Requesting a different range means changing these two values.
            Dim iStart As Integer = 1
            Dim iLength As Integer = 8

            Dim strMessage As String = "<AppReqGetFileInfo>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "Stamp" & "</RequestItem>" & _
                                               "<ObtainCondition>" & _
                                               "<Type>" & "OffsetList" & "</Type>" & _
                                               "<OffsetRange>" & _
                                               "<Start>" & iStart & "</Start>" & _
                                               "<Length>" & iLength & "</Length>" & _
                                               "</OffsetRange>" & _
                                               "</ObtainCondition>" & _
                                               "</AppReqGetFileInfo>"
            Dim strResponse As String
            'Node, Item is Always the Empty
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", strMessage)
                ' The request name given to m_Req matches the root element of this message, as it
                ' does for every request in this file.
                strResponse = m_Req.Request("AppReqGetFileInfo", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetFileInfStamp", True)
                    If Utility.CMessageUtility.SetFileListStamp( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) = False Then
                        ret = False
                        Return ret
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetFileInfStamp", False)
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:
                ret = True

            Catch ex As Exception
                Me.log("GetFileInfStamp", False)
                ret = False

            End Try

            Return ret

        End Function

        ''' <summary>
        ''' FaxNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            ' Reads the fax settings into PermanentSetting.Fax. It is skipped with True for the
            ' same device check as the TSI read, made here through the instance method.
            Dim ret As Boolean

            If Me.m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                Return True
            End If
            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "Fax" & "</RequestItem>" & _
                                               "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", strMessage)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetFaxSetting", True)
                    If Utility.CMessageUtility.SetFax( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) = False Then
                        ret = False
                        Return ret
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetFaxSetting", False)
                    ' The same LastError assignment as in the scan read, so a refused fax read
                    ' always leaves GET_OPTION in LastError.
                    LastError = ESDKLIBERROR.GET_OPTION
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:
                ret = True

            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                ret = False

            End Try

            Return ret

        End Function

        ''' <summary>
        ''' CommonPaperHandlingNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_CommonPaperHandling() As Boolean
            ' Reads the common paper-handling settings. It has no device or mode check, so a
            ' request is always sent, and a refusal sets LastError to GET_OPTION like the scan
            ' read.
            Dim ret As Boolean

            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "CommonPaperHandling" & "</RequestItem>" & _
                                               "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_In", strMessage)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetCommonPaperHandlingSetting", True)
                    If Utility.CMessageUtility.SetCommonPaperHandling( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) = False Then
                        ret = False
                        Return ret
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetCommonPaperHandlingSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:
                ret = True

            Catch ex As Exception
                Me.log("GetCommonPaperHandlingSetting", False)
                ret = False

            End Try

            Return ret

        End Function

        ''' <summary>
        ''' HeaderFooterInfNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            ' Reads the header and footer settings. The RequestItem sent is "HeaderFooter", while
            ' the log and method names use "HeaderFooterInf".
            Dim ret As Boolean

            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "HeaderFooter" & "</RequestItem>" & _
                                               "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", strMessage)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetHeaderFooterInf", True)
                    If Utility.CMessageUtility.SetHeaderFooterInf( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) = False Then
                        ret = False
                        Return ret
                    End If

                    ' After a successful parse, CheckHeaderHooterEnable receives the parsed
                    ' settings and DeviceDataB02's address ProgramKeyCollection as it stands at
                    ' call time, so its input depends on address data already loaded for the
                    ' device. It does not run when parsing fails or the device refuses.
                    Utility.CMessageUtility.CheckHeaderHooterEnable( _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, _
                        m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)

                Else
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetHeaderFooterInf", False)
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:

                ret = True

            Catch ex As Exception
                Me.log("GetHeaderFooterInf", False)
                ret = False

            End Try

            Return ret

        End Function

        ''' <summary>
        ''' NetworkFaxNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            ' Reads the network-fax settings and then derives two support flags from them. A
            ' refusal returns True without touching the flags, so IsSupportIpAddressFax and
            ' IsSupportSipAdapter keep their earlier values.
            Dim ret As Boolean

            If Me.m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                Return True
            End If

            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "NetworkFax" & "</RequestItem>" & _
                                               "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", strMessage)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetFaxSetting", True)

                    If Utility.CMessageUtility.SetNetworkFax( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf, _
                                Me.m_targetDevice.IsEagleDevice()) = False Then
                        ret = False
                        Return ret
                    End If

                    ' Both flags are overwritten on every successful read. For example, a reply
                    ' whose fax type marks IP-address fax but not SIP fax sets
                    ' IsSupportIpAddressFax True and IsSupportSipAdapter False, even if the SIP
                    ' flag was True before.
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax) Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If

                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax) Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetFaxSetting", False)
                    ' This returns True directly, bypassing ret. The log name "GetFaxSetting" is
                    ' shared with the Fax and IFax reads, so log entries alone do not tell these
                    ' three apart.
                    Return True
                End If

CheckBufAndRtn:
                ret = True

            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                ret = False

            End Try

            Return ret

        End Function

        ''' <summary>
        ''' IFaxNodeæ§ãŪåĶį
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            ' Reads the Internet-fax settings into PermanentSetting.Ifax, but only when
            ' isSupportInternetFax reports support; otherwise nothing is sent and True is
            ' returned. The RequestItem is spelled "Ifax".
            Dim ret As Boolean

            If Not isSupportInternetFax() Then
                Return True
            End If
            Dim strMessage As String = "<AppReqGetDevicePermanentSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>" & "Ifax" & "</RequestItem>" & _
                                               "</AppReqGetDevicePermanentSetting>"

            Dim strResponse As String
            Dim intNode As Integer = 0
            Dim intItem As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", strMessage)
                strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intNode, intItem, strMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    Me.log("GetFaxSetting", True)
                    If Utility.CMessageUtility.SetIFax( _
                                strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) = False Then
                        ret = False
                        Return ret
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(CStr(strResponse), m_MessageNamespace)

                    GetOpenApiError()

                    Me.log("GetFaxSetting", False)
                    ' Unlike the network-fax read, a refused Internet-fax read returns False.
                    ret = False
                    Return ret
                End If

CheckBufAndRtn:

                ret = True


            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                ret = False
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Returns True only for UserAuthAndTrack. Every other mode, including UserAuth, gives
        ''' False.
        ''' </summary>
        Protected Function isSupportUserAuthAndTrack() As Boolean

            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode _
                <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If

            Return True

        End Function

        Protected Function isSupportUser() As Boolean

            Dim ret As Boolean

            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
                Case CAuthSetting.EAuthMode.None
                Case CAuthSetting.EAuthMode.Device
                Case CAuthSetting.EAuthMode.Server
            End Select
            ' UserAuth and UserAuthAndTrack give True, while TrackAccount, None and
            ' TrackPasswordOnly give False. Any mode not listed falls through to ret, which is
            ' never assigned, and so also returns False.
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case CAuthSetting.EAuthModeSimple.None
                    Return False
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select

            Return ret

        End Function

        Protected Function isSupportPublicUser() As Boolean

            Dim ret As Boolean

            Try
                ' Only None and TrackAccount give False. Every other mode, such as
                ' TrackPasswordOnly or UserAuth, leaves the Select and returns True.
                Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.None
                        Return False
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                End Select
                ret = True
            Catch ex As Exception
                ' An exception while reading the mode, for example from a Nothing AuthSetting,
                ' returns False.
                ret = False
            End Try

            Return ret

        End Function


#End Region


    End Class
End Namespace
