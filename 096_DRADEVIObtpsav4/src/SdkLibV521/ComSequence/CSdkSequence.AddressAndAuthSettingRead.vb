' Reads address-book lists and authentication settings from a device through OpenAPI XML requests,
' and writes authentication settings back. Each method builds an XML request carrying m_AuthKey
' (writes also carry m_LockKey), logs it, sends it through m_Req.Request, logs the reply and keeps
' the raw reply in m_Response. On an acknowledged reply, parsing is handed to
' Utility.CMessageUtility, which fills objects under m_targetDevice.DeviceDataB02; writes build
' their XML from m_targetDevice.DeviceData or from a device passed in. On a non-ack reply, the
' parsed fault is stored in m_Fault and GetOpenApiError is called. Exceptions are caught and
' turned into a False result.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.ServiceInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComModule
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.Device.StmWrapper.Port
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.Device.StmWrapper.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.Device.AdminSetting.NetCommon
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.Device.StmWrapper.Fax
Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence


#Region "GetGroupAbbr"
        ''' <summary>
        ''' GroupAbbr取得コマンドを送信します
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbr() As Boolean
            ' Devices without group abbreviation support are reported as successful, so a calling
            ' sequence carries on and the existing collection is left untouched.
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Dim req As String
            Dim res As String

            Dim loop1 As Integer

            ' start is passed as the second argument of m_Req.Request and stays 0 on every call;
            ' paging is done by the Start and Length elements inside the XML instead.
            Dim start As Integer = 0
            Dim sum As Integer
            Dim timeout As Integer = 1000

            ' Length is both the page size and the stop threshold: any page that returns fewer
            ' than 20 entries ends the paging loop for that send group.
            Dim length As Integer = 20   'Scan

            Try

                'Scan
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                ' The collection is replaced before reading, so entries from an earlier read do
                ' not remain mixed with the new reply.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New DataObjectV521.Device.Address.CGroupAbbrCollection

                ' One default entry is created for each group number from 1 to the configured
                ' MaxValue, for example numbers "1" to "50" when MaxValue is "50". Integer.Parse
                ' throws on a non-numeric MaxValue, and the outer Catch then returns False before
                ' any request is sent. A MaxValue of 0 creates no entries.
                For loop1 = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    Dim obj As New DataObjectV521.Device.Address.CGroupAbbr
                    obj.SetDefault(True)
                    obj.GroupAbbrNo = (loop1).ToString
                    ' A copy of the defaulted object is added; a new obj is also created on each
                    ' pass.
                    m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(obj.Copy())
                Next
                ' At most five pages of 20 are requested for the Scan group, so this loop reads at
                ' most 100 Scan entries. On pass 3, Start is (3 - 1) * 20 + 1 = 41 and Length is
                ' 20, which asks for entries 41 to 60.
                For loop1 = 1 To 5

                    'XReq
                    req = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", (loop1 - 1) * length + 1, length)
                    ' The request is logged before sending, so a failed or timed-out call still
                    ' leaves the outgoing XML in the log.
                    myLogger.XmlLog("GetGroupAbbr_Scan_In", req)

                    'XRes
                    res = m_Req.Request("AppReqGetGroupAbbr", start, timeout, req)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", res)

                    ' m_Response is overwritten on every page; after a full success it holds the
                    ' last Fax page's reply.
                    m_Response = res

                    If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                        ' SetGroupAbbrList merges this page into the shared collection and returns
                        ' a count, which the next check compares with the page size.
                        sum = Utility.CMessageUtility.SetGroupAbbrList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' A full page of 20 triggers the next request; a shorter page means the
                        ' list is exhausted. A device with exactly 100 Scan entries uses all five
                        ' passes. The fifth pass then ends the loop by its bound rather than by
                        ' this check.
                        If sum < length Then
                            Exit For
                        End If
                    Else
                        ' A fault on any Scan page stops the method at once: the Fax pass is never
                        ' attempted, and entries already merged stay in the collection.
                        m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                'for Fax
                For loop1 = 1 To 5

                    'XReq
                    req = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Fax", (loop1 - 1) * length + 1, length)
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", req)

                    'XRes
                    res = m_Req.Request("AppReqGetGroupAbbr", start, timeout, req)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", res)

                    m_Response = res

                    If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then

                        sum = Utility.CMessageUtility.SetGroupAbbrList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        If sum < length Then
                            Exit For
                        End If
                    Else

                        m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        Return False


                    End If
                Next

            Catch ex As Exception
                Return False
            End Try
            Return True

        End Function
        ''' <summary>
        ''' Requests only the first Scan entry (Start 1, Length 1) and merges it into the existing
        ''' GroupAbbrCollection. It neither clears nor creates that collection, so it works on
        ''' whatever an earlier GetGroupAbbr call left there.
        ''' </summary>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Dim req As String
            Dim res As String

            Dim start As Integer = 0
            Dim sum As Integer
            Dim timeout As Integer = 1000

            Dim length As Integer = 1   'EntryConfirm

            Try

                'XReq
                req = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", 1, length)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", req)

                'XRes
                res = m_Req.Request("AppReqGetGroupAbbr", start, timeout, req)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", res)

                m_Response = res

                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' The returned count is not checked here, because exactly one entry was
                    ' requested and no paging follows.
                    sum = Utility.CMessageUtility.SetGroupAbbrList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If


            Catch ex As Exception
                Return False
            End Try
            Return True

        End Function
#End Region

#Region "GetProgramKey"
        ''' <summary>
        ''' ProgramKey取得コマンドを送信します
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetProgramKey() As Boolean
            ' As with group abbreviations, unsupported devices skip the read and report success.
            If isSupportProgramKey() = False Then
                Return True
            End If

            Dim req As String
            Dim res As String

            Dim loop1 As Integer

            Dim start As Integer = 0
            Dim sum As Integer
            Dim timeout As Integer = 1000

            ' Program keys are fetched in pages of 100 from the Send group, a larger page than the
            ' 20 used for group abbreviations.
            Dim length As Integer = 100   'Send

            Try
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New DataObjectV521.Device.Address.CProgramKeyCollection

                Dim maxValue As Integer
                Try
                    ' Unlike GetGroupAbbr, an unparsable MaxValue is not fatal here. It falls back
                    ' to 0, so no default keys are created, but the paging requests below still
                    ' run.
                    maxValue = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    maxValue = 0  'default
                End Try

                For loop1 = 1 To maxValue
                    Dim obj As New DataObjectV521.Device.Address.CProgramKey
                    obj.SetDefault(True)
                    ' KeyNo is the 1-based key number as text, matching the numbering the loop
                    ' uses.
                    obj.KeyNo = (loop1).ToString
                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(obj.Copy())

                Next

                ' Up to four pages are requested, with Start values 1, 101, 201 and 301, so at
                ' most 400 program keys are read.
                For loop1 = 1 To 4

                    'XReq
                    req = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, (loop1 - 1) * length + 1, length, "Send")
                    myLogger.XmlLog("GetProgramKey_Send_In", req)

                    'XRes
                    res = m_Req.Request("AppReqGetProgramKey", start, timeout, req)
                    myLogger.XmlLog("GetProgramKey_Send_Out", res)

                    m_Response = res

                    If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                        ' Besides filling ProgramKeyCollection, parsing receives the current
                        ' compact-XPS flag and HDD-installed flag from DeviceDataB02's
                        ' DeviceDetailInfo. Those values should already be loaded when this runs.
                        sum = Utility.CMessageUtility.SetProgramKeyList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)

                        ' As with group abbreviations, a page of fewer than 100 entries ends the
                        ' loop; a full page asks for the next offset.
                        If sum < length Then
                            Exit For
                        End If
                    Else
                        ' A fault on any page aborts with False, leaving earlier pages merged into
                        ' the collection.
                        m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
        ''' <summary>
        ''' Reads a single program key (Start 1, Length 1) and merges it into the existing
        ''' collection without resetting it. Note that this request names the Scan send group, while
        ''' GetProgramKey pages through the Send group.
        ''' </summary>
        Public Function GetProgramKeyForEntryConfirm() As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            Dim req As String
            Dim res As String

            Dim start As Integer = 0
            Dim sum As Integer
            Dim timeout As Integer = 1000

            Dim length As Integer = 1   'EntryConfirm

            Try
                'XReq
                req = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>Scan</SendGroup><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, 1, length)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", req)

                'XRes
                res = m_Req.Request("AppReqGetProgramKey", start, timeout, req)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", res)

                m_Response = res

                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' The same two device flags as in GetProgramKey are passed, so both readers
                    ' parse keys under the same device conditions.
                    sum = Utility.CMessageUtility.SetProgramKeyList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "UserAuth"

        ''' <summary>
        ''' Reads the Authentication permanent setting into
        ''' DeviceDataB02.Authentication.AuthSetting. Other methods here read that setting later,
        ''' for example the simple-auth-mode check in GetDevicePermanentSetting_AuthDevice, so this
        ''' read should come first.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean
            Dim req As String
            Dim res As String

            req = String.Format( _
                "<AppReqGetDevicePermanentSetting>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<RequestItem>Authentication</RequestItem>" & _
                "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey)

            Const start As Integer = 0
            ' A timeout of 0 is passed for these single permanent-setting requests, while the list
            ' readers above pass 1000.
            Const timeout As Integer = 0


            Try
                'XReq
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", req)

                'XRes
                res = m_Req.Request("AppReqGetDevicePermanentSetting", start, timeout, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", res)

                m_Response = res

                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetAuthPermanentSetting", True)

                    ' Even on an acknowledged reply, the result depends on whether
                    ' SetAuthentication could apply the reply to AuthSetting.
                    If Utility.CMessageUtility.SetAuthentication(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' The fault is recorded and the failure logged, and False is returned so the
                    ' caller can inspect m_Fault.
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
        ''' <summary>
        ''' Writes the Authentication setting taken from DeviceData, the editable side, rather than
        ''' DeviceDataB02, which the readers fill.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim req As String
            Dim send As String
            Dim res As String


            Const start As Integer = 0
            Const timeout As Integer = 0

            Try
                ' GetAuthSettingMessage serializes the setting into the XML fragment inserted
                ' after RequestItem.
                send = Utility.CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace)
                req = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>Authentication</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, send)
                With m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                    ' When the generated fragment contains an empty ReusableTime element, the
                    ' ActiveDirectoryTicket element is removed from the full request with delTag
                    ' before it is sent.
                    If send.IndexOf("<ReusableTime />") > 1 Then
                        req = delTag(req, "<ActiveDirectoryTicket>")
                    End If
                End With

                'XReq
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", req)

                'XRes
                res = m_Req.Request("AppReqSetDevicePermanentSetting", start, timeout, req)

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", res)

                m_Response = res

                ' Only the ack is checked here; nothing from the reply is parsed back into the
                ' device data.
                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 認証デバイス設定取得コマンドを送信します
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            Dim req As String
            Dim res As String

            req = String.Format(
                "<AppReqGetDevicePermanentSetting>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<RequestItem>AuthDevice</RequestItem>" & _
                "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey)

            Dim cardType As String = ""

            Const start As Integer = 0
            Const timeout As Integer = 0
            ' When the device's simple authentication mode, as read into DeviceDataB02, is
            ' MiddleServer, no request is sent and success is returned. The result therefore
            ' depends on GetDevicePermanentSetting_Authentication having run earlier.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV521.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer Then
                Return True
            End If
            If isSupportAuthDeviceCard() Then
                ' cardType stays an empty string on devices without auth-device card support, and
                ' that value is what SetAuthDevice receives.
                cardType = getCardType()
            End If

            Try
                'XReq
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", req)

                'XRes
                res = m_Req.Request("AppReqGetDevicePermanentSetting", start, timeout, req)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", res)

                m_Response = res

                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetAuthDeviceSetting", True)

                    ' The reply is parsed into DeviceDataB02's AuthDeviceSetting, with the card
                    ' type found above passed along to the parser.
                    If Utility.CMessageUtility.SetAuthDevice(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, cardType) = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' On a fault reply, m_Fault is set and the failure is logged, but the method
                    ' returns True, so a calling sequence is not stopped by this read. An
                    ' exception still yields False.
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    Return True
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' WriteDevicePermanentSetting AuthDeviceSettin
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            Dim req As String
            Dim send As String
            Dim res As String

            Const start As Integer = 0
            Const timeout As Integer = 0

            Try

                ' When the edited AuthDeviceSetting has data type None, nothing is sent and
                ' success is reported.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If

                ' The request is built from DeviceData's AuthDeviceSetting, the same object
                ' checked above.
                send = Utility.CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)
                req = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, send)

                'XReq
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", req)

                'XRes
                res = m_Req.Request("AppReqSetDevicePermanentSetting", start, timeout, req)

                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", res)

                m_Response = res

                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    ' A fault whose ErrorDescription is exactly this text is tolerated, and the
                    ' method falls through to return True; any other fault returns False. Reading
                    ' m_Fault.detail.Result throws if those parts are missing, and the Catch then
                    ' logs the failure and returns False.
                    If "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                        'nop
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try

            Return True
        End Function
        ''' <summary>
        ''' Sends the Authentication setting from m_targetDevice.DeviceData, like
        ''' WriteDevicePermanentSetting_Authentication. This version puts RequestItem first, never
        ''' removes the ActiveDirectoryTicket element and passes a timeout of 1000 instead of 0.
        ''' </summary>
        Public Function WriteAuthentication() As Boolean

            Dim res As String
            Dim req As String

            Const start As Integer = 0
            Const timeout As Integer = 1000

            Try
                Dim authSetting As DataObjectV521.Device.UserAuth.CAuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting
                Dim msg As String = Utility.CMessageUtility.GetAuthSettingMessage(authSetting, m_MessageNamespace)

                req = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, msg)

                myLogger.XmlLog("WriteAuthentication_In", req)

                res = m_Req.Request("AppReqSetDevicePermanentSetting", start, timeout, req)

                myLogger.XmlLog("WriteAuthentication_Out", res)


                m_Response = res

                ' Success and failure both return from inside the Try, so the final Return True
                ' after the block is reached only if neither branch runs.
                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("SetAuthPermanentSetting", True)
                    Return True

                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True


        End Function

        ''' <summary>
        ''' <paramref name="_Device"></paramref>設定パラメータで本体の設定を行う
        ''' </summary>
        ''' <param name="_Device">オライジナルの<see cref="DataObjectV521.CDevice"/>のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks>UserModeとServerModeも指定<paramref name="_Device"></paramref></remarks>
        Public Function WriteAuthentication(ByVal _Device As DataObjectV521.CDevice) As Boolean
            Dim res As String
            Dim req As String

            Const start As Integer = 0
            Const timeout As Integer = 1000

            Try

                ' This overload serializes the AuthSetting of the device passed in rather than
                ' m_targetDevice. Unlike the parameterless version, its Catch also logs the
                ' failure before returning False.
                Dim authSetting As DataObjectV521.Device.UserAuth.CAuthSetting = _Device.DeviceData.Authentication.AuthSetting
                Dim msg As String = Utility.CMessageUtility.GetAuthSettingMessage(authSetting, m_MessageNamespace)

                req = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, msg)

                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", req)

                res = m_Req.Request("AppReqSetDevicePermanentSetting", start, timeout, req)

                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", res)

                ' As in every method here, the raw reply is kept in m_Response whether or not it
                ' is an ack.
                m_Response = res

                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("SetAuthPermanentSetting", True)
                    Return True
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("SetAuthPermanentSetting", False)
                Return False
            End Try

        End Function

#End Region

#Region "GetDevicePermanentSetting"
        ''' <summary>
        ''' TSI設定取得コマンドを送信します
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            Dim req As String
            Dim res As String

            req = String.Format( _
                "<AppReqGetDevicePermanentSetting>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<RequestItem>Tsi</RequestItem>" & _
                "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey)

            ' Uses the same zero start and zero timeout as the other permanent-setting reads.
            Const start As Integer = 0
            Const timeout As Integer = 0

            Try
                'XReq
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", req)

                'XRes
                res = m_Req.Request("AppReqGetDevicePermanentSetting", start, timeout, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", res)

                m_Response = res

                ' On an ack, success is logged before parsing, so the log can show success even if
                ' SetTsi then fails and the method returns False.
                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetTsiSetting", True)

                    ' The TSI reply is parsed into DeviceDataB02's PermanentSetting.Tsi.
                    If Utility.CMessageUtility.SetTsi(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetTsiSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' Unlike the authentication readers, TSI and Scan reads also log a failure when an
                ' exception is caught.
                log("GetTsiSetting", False)
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' スキャン設定取得コマンドを送信します
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim req As String
            Dim res As String

            req = String.Format( _
                "<AppReqGetDevicePermanentSetting>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<RequestItem>Scan</RequestItem>" & _
                "</AppReqGetDevicePermanentSetting>" _
                , m_AuthKey)

            Const start As Integer = 0
            Const timeout As Integer = 0

            Try
                'XReq
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", req)

                'XRes
                res = m_Req.Request("AppReqGetDevicePermanentSetting", start, timeout, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", res)

                m_Response = res

                If Utility.CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    log("GetScanSetting", True)

                    ' The Scan reply is parsed into DeviceDataB02's PermanentSetting.Scan, and the
                    ' parse result becomes the method result.
                    If Utility.CMessageUtility.SetScan(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    ' Only this reader also sets LastError, to GET_OPTION, when the device returns
                    ' a fault, so callers can tell a failed Scan-setting read apart from the other
                    ' reads here.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Catch ex As Exception
                ' An exception logs the failure but leaves LastError unchanged, unlike the fault
                ' branch above.
                log("GetScanSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region

    End Class
End Namespace
