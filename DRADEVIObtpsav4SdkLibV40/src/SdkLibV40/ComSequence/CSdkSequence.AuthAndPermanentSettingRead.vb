Imports System.Collections.Generic
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401.CommandDevice
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40.CommandDevice
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence
        '/**--------------------------------------------------------*/
        '/**-------------------Variables------------*/
        '/**--------------------------------------------------------*/

        '''<summary>
        '''Get ProgramKey for EntryConfirm (OpenAPI)
        '''</summary>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Function GetProgramKeyForEntryConfirm() As Boolean
            ' Devices without program key support count as success, so a caller's sequence
            ' continues. The check is outside the Try, so an exception from it is not turned into
            ' False.
            If Not isSupportProgramKey() Then Return True
            Dim StartOffset As Integer = 0
            Dim MaxNum As Integer
            Dim RangeEnd As Integer
            ' recTime is 1000 for this request and the WriteAuthentication writes, and 0 for the
            ' other requests in this class.
            Dim recTime As Integer = 1000
            Dim increment As Integer = 1
            Dim requestMsg As String
            Dim responseMsg As String

            Try
                ' Asks for one Scan send-group entry starting at offset 1, because Start is the
                ' literal 1 and Length is increment (1). StartOffset, passed separately to
                ' Request, stays 0.
                requestMsg = String.Format("<AppReqGetProgramKey>" & _
                                           "<RequestItem>ProgramKey</RequestItem>" & _
                                           "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                           "<ProgramKeyListCondition>" & _
                                           "<ObtainCondition>" & _
                                           "<Type>OffsetList</Type>" & _
                                           "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" & _
                                           "</ObtainCondition>" & _
                                           "<SendGroup>Scan</SendGroup>" & _
                                           "<BackUp>true</BackUp>" & _
                                           "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                                           "</ProgramKeyListCondition>" & _
                                           "</AppReqGetProgramKey>", _
                                             m_AuthKey, _
                                             1, _
                                             increment)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", requestMsg)
                responseMsg = m_Req.Request("AppReqGetProgramKey", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    ' Only an ACK reaches the parse. What SetProgramKeyList returns is its own
                    ' outcome and does not change this method's result, which is True after any
                    ' ACK.
                    MaxNum = CMessageUtility.SetProgramKeyList(responseMsg, _
                                                               m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)

                Else
                    ' m_Fault is only set on a device fault reply. After an exception it keeps the
                    ' fault from an earlier request, if any.
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception from building, sending or parsing is turned into False with no log
                ' entry, so the XML log may end after the _In entry.
                Return False
            End Try
        End Function

        '''<summary>
        '''Get DevicePermanentSetting (File -> User List)
        '''</summary>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean
            Dim requestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>Authentication</RequestItem>" & _
                                                     "</AppReqGetDevicePermanentSetting>", _
                                                     m_AuthKey)
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", requestMsg)
                ' StartOffset and recTime are both 0 for this read.
                Dim responseMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    ' Success is logged as soon as the device ACKs, before parsing. If
                    ' SetAuthentication then fails, the log shows success while the method returns
                    ' False.
                    log("GetAuthPermanentSetting", True)
                    If Not CMessageUtility.SetAuthentication(responseMsg, _
                                                           m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        Return False
                    End If

                Else
                    ' GetOpenApiError runs after m_Fault is set, so it sees the fault from this
                    ' reply.
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '''<summary>
        '''Write DevicePermanentSetting (File -> User List)
        '''</summary>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0

            Try
                ' This write reads from DeviceData, while GetDevicePermanentSetting_Authentication
                ' fills DeviceDataB02. A value just read from the device is only sent back if it
                ' has been carried over into DeviceData.
                Dim msgAuthSetting As String = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, _
                                                                                     m_MessageNamespace)
                Dim requestMsg As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "<RequestItem>Authentication</RequestItem>" & _
                                                         "{2}" & _
                                                         "</AppReqSetDevicePermanentSetting>", _
                                                  m_AuthKey, m_LockKey, msgAuthSetting)
                Dim aServerSetting As MFP.Device.UserAuth.Parameter.CServerSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                ' When the built setting contains an empty ReusableTime element past position 1,
                ' the ActiveDirectoryTicket element is removed from the request. The match is on
                ' the exact text "<ReusableTime />", so any other spelling of an empty element,
                ' such as "<ReusableTime/>", does not trigger it.
                If msgAuthSetting.IndexOf("<ReusableTime />") > 1 Then
                    requestMsg = delTag(requestMsg, "<ActiveDirectoryTicket>")
                End If
                ' Nothing after this line reads the server setting.
                aServerSetting = Nothing

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                           StartOffset, _
                                                           recTime, _
                                                           requestMsg)
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", responseMsg)
                'Set Response
                m_Response = responseMsg
                ' The ACK is the only success test, and nothing is parsed from the reply of a
                ' write.
                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '''<summary>
        '''Get DevicePermanentSetting (Device -> Permanent -> Auth device)
        '''</summary>
        '''<returns>True if success</returns>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            Dim requestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>AuthDevice</RequestItem>" & _
                                                     "</AppReqGetDevicePermanentSetting>", _
                                         m_AuthKey)
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0
            Dim cardType As String
            ' This check runs before the Try, so an exception from isSupportAuthDeviceCard or
            ' getCardType reaches the caller instead of becoming False. When cards are not
            ' supported, cardType stays Nothing and is passed to SetAuthDevice as Nothing.
            If isSupportAuthDeviceCard() Then
                cardType = getCardType()
            End If
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("GetAuthDeviceSetting", True)
                    If Not CMessageUtility.SetAuthDevice(responseMsg, _
                                                         m_MessageNamespace, _
                                                         m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, cardType) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    ' A fault reply still returns True here, unlike the other reads. The fault is
                    ' stored in m_Fault and logged, but callers see success, and AuthDeviceSetting
                    ' keeps whatever it held before.
                    Return True
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '''<summary>
        '''Write DevicePermanentSetting (Device -> Permanent -> Auth device)
        '''</summary>
        '''<returns></returns>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0
            Try
                ' With AuthDataType NoneUsers, nothing is sent and nothing is logged, and the call
                ' counts as success. m_Response and m_Fault keep their previous values.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = MFP.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If
                ' The source is DeviceData, not the DeviceDataB02 tree that
                ' GetDevicePermanentSetting_AuthDevice fills.
                Dim msgAuthDeviceSetting As String = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, _
                                                                                                 m_MessageNamespace)
                Dim requestMsg As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "<RequestItem>AuthDevice</RequestItem>" & _
                                                         "{2}" & _
                                                         "</AppReqSetDevicePermanentSetting>", _
                                             m_AuthKey, m_LockKey, _
                                             msgAuthDeviceSetting)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqSetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", responseMsg)
                'Set Response
                m_Response = responseMsg
                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Unlike the read methods in this class, an exception here also writes a failure
                ' entry under the same tag as a fault reply.
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try
        End Function


        '''<summary>
        '''Write DevicePermanentSetting (File -> User List)
        '''</summary>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Function WriteAuthentication() As Boolean
            ' Offset 0 is given to Request, and the request body carries no offset range of its
            ' own.
            Dim StartOffset As Integer = 0 ' 0 start it was offset of ScanSetting message
            Dim recTime As Integer = 1000
            Try
                Dim authSetting As MFP.Device.UserAuth.CAuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting
                Dim msgAuthSetting As String = CMessageUtility.GetAuthSettingMessage(authSetting, _
                                                                                     m_MessageNamespace)
                ' In this request RequestItem comes before OperatorInfo, which is the reverse of
                ' WriteDevicePermanentSetting_Authentication. It is also sent with recTime 1000
                ' instead of 0.
                Dim requestMsg As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                         "<RequestItem>Authentication</RequestItem>" & _
                                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "{2}" & _
                                                         "</AppReqSetDevicePermanentSetting>", _
                                                  m_AuthKey, m_LockKey, msgAuthSetting)
                myLogger.XmlLog("WriteAuthentication_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                           StartOffset, _
                                                           recTime, _
                                                           requestMsg)
                myLogger.XmlLog("WriteAuthentication_Out", responseMsg)
                'Set Response
                m_Response = responseMsg
                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same request as the parameterless WriteAuthentication, but the auth setting comes from
        ''' _Device. The AuthKey, LockKey, namespace, response and fault still belong to this
        ''' sequence's device session.
        ''' </summary>
        Public Function WriteAuthentication(ByVal _Device As MFP.CDevice) As Boolean
            ' The offset and wait time match the parameterless overload, so both writes are sent
            ' the same way.
            Dim StartOffset As Integer = 0 ' 0 start it was offset of ScanSetting message
            Dim recTime As Integer = 1000
            Try
                Dim authSetting As MFP.Device.UserAuth.CAuthSetting = _Device.DeviceData.Authentication.AuthSetting
                Dim msgAuthSetting As String = CMessageUtility.GetAuthSettingMessage(authSetting, _
                                                                                     m_MessageNamespace)
                Dim requestMsg As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                         "<RequestItem>Authentication</RequestItem>" & _
                                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "{2}" & _
                                                         "</AppReqSetDevicePermanentSetting>", _
                                                                                                m_AuthKey, m_LockKey, msgAuthSetting)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                           StartOffset, _
                                                           recTime, _
                                                           requestMsg)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", responseMsg)
                'Set Response
                m_Response = responseMsg
                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions here write a failure entry, while the parameterless
                ' WriteAuthentication returns False silently.
                log("SetAuthPermanentSetting", False)
                Return False
            End Try
        End Function


        '''<summary>
        '''Get DevicePermanentSetting (Device -> Permanent -> TSI)
        '''</summary>
        '''<returns></returns>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            Dim requestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>Tsi</RequestItem>" & _
                                                     "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    ' Like the other reads, success is logged on the ACK before SetTsi runs, and a
                    ' parse failure still returns False.
                    log("GetTsiSetting", True)
                    If Not CMessageUtility.SetTsi(responseMsg, _
                                                       m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetTsiSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetTsiSetting", False)
                Return False
            End Try
        End Function


        '''<summary>
        '''Get DevicePermanentSetting (Device -> Permanent -> Scan)
        '''</summary>
        '''<returns></returns>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim requestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>Scan</RequestItem>" & _
                                                     "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    ' The scan setting is parsed into DeviceDataB02. A parse failure returns False
                    ' without setting LastError.
                    log("GetScanSetting", True)
                    If Not CMessageUtility.SetScan(responseMsg, _
                                                       m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    ' LastError is assigned after GetOpenApiError, so GET_OPTION is the value it
                    ' holds when this method returns False on a fault reply. A parse failure or
                    ' exception leaves LastError unchanged.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetScanSetting", False)
                Return False
            End Try
        End Function

        '''<summary>
        '''Get FileList (Stamp Data)
        '''</summary>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' These two values go into the XML OffsetRange and ask for 8 stamp entries starting at
            ' 1. The offset given to Request is requestOffset, which is 0.
            Dim StartOffset As Integer = 1
            Dim MaxNum As Integer = 8
            Dim requestMsg As String = String.Format("<AppReqGetFileInfo>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>Stamp</RequestItem>" & _
                                                     "<ObtainCondition>" & _
                                                     "<Type>OffsetList</Type>" & _
                                                     "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" & _
                                                     "</ObtainCondition>" & _
                                                     "</AppReqGetFileInfo>", _
                                                  m_AuthKey, StartOffset, MaxNum)
            Dim requestOffset As Integer = 0
            Dim recTime As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqGetFileInfo", requestOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("GetFileInfStamp", True)
                    ' The stamp list is parsed into DeviceDataB02's FileListStamp. A False from
                    ' the parser returns False even though the success log above was already
                    ' written.
                    If Not CMessageUtility.SetFileListStamp(responseMsg, _
                                                       m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFileInfStamp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetFileInfStamp", False)
                Return False
            End Try
        End Function

        '''<summary>
        '''Get DevicePermanentSetting (Device -> Permanent -> Fax)
        '''</summary>
        '''<returns></returns>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            Dim requestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>Fax</RequestItem>" & _
                                                     "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("GetFaxSetting", True)
                    ' A parse failure returns False here without the GET_OPTION error that a fault
                    ' reply records.
                    If Not CMessageUtility.SetFax(responseMsg, _
                                                       m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' Set last, for the same reason as in the scan read: after a fault reply,
                    ' LastError is GET_OPTION whatever was recorded before.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

        '''<summary>
        '''Get DevicePermanentSetting (Device -> Permanent -> HeaderFooterInf)
        '''</summary>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean
            Dim requestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>HeaderFooter</RequestItem>" & _
                                                     "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    log("GetHeaderFooterInf", True)
                    ' A parse failure returns before the enable check below, so that check sees
                    ' only fully parsed data.
                    If Not CMessageUtility.SetHeaderFooterInf(responseMsg, _
                                                       m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) Then
                        Return False
                    End If
                    ' CR 1446 Set Enable Header/Footer (DC) --------------------------------------------------------- Start
                    CMessageUtility.CheckHeaderHooterEnable(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, _
                                            m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
                    ' CR 1446 Set Enable Header/Footer (DC) ----------------------------------------------------------- End

                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetHeaderFooterInf", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetHeaderFooterInf", False)
                Return False
            End Try
        End Function

        '''<summary>
        '''Get DevicePermanentSetting (Device -> Permanent -> NetworkFax)
        '''</summary>
        '''<returns></returns>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            Dim requestMsg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<RequestItem>NetworkFax</RequestItem>" & _
                                                     "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)
            Dim StartOffset As Integer = 0
            Dim recTime As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", requestMsg)
                Dim responseMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", StartOffset, recTime, requestMsg)
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", responseMsg)
                'Set Response
                m_Response = responseMsg

                If CMessageUtility.IsAck(responseMsg, m_MessageNamespace) Then
                    ' This uses the same log tag as GetDevicePermanentSetting_Fax, so the log
                    ' alone does not show which of the two requests ran.
                    log("GetFaxSetting", True)
                    If Not CMessageUtility.SetNetworkFax(responseMsg, _
                                                       m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) Then
                        Return False
                    Else
                        ' Both support flags are set from the parsed network fax type on every
                        ' successful read, so a device without IP address fax or SIP clears any
                        ' flag left from an earlier read.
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

                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetFaxSetting", False)
                    ' As with the auth device read, a fault reply returns True. The two support
                    ' flags below are then not touched, so they keep their earlier values.
                    Return True
                End If
                Return True
            Catch ex As Exception
                log("GetFaxSetting", False)
                Return False
            End Try
        End Function

    End Class

End Namespace
