' Reads and writes a device's group abbreviations, program keys and several permanent settings
' (Authentication, AuthDevice, Tsi, Scan) by exchanging XML request messages. Each method builds a
' request that embeds m_AuthKey, and for writes also m_LockKey. It logs the request, sends it
' through m_Req.Request, logs the reply and keeps the raw reply in m_Response. An acknowledged
' reply is handed to a CMessageUtility parser that fills part of m_targetDevice.DeviceDataB02; a
' fault reply is stored in m_Fault, GetOpenApiError is called and the method returns False. Writes
' take their data from m_targetDevice.DeviceData or from a passed device, not from DeviceDataB02.
' The full list reads rebuild their collections and page through the device, while the
' EntryConfirm variants add one entry to the collection already present.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV422.ComSequence
    Public MustInherit Partial Class CSdkSequence
#Region "Define"

#Region "Message"
#End Region

#Region "Enum"
#End Region

#Region "Class Member"

#End Region

#Region "Member"
#End Region

#End Region

#Region "Implement"
        ''' <summary>
        ''' When group abbreviations are not supported this returns True without any request, so
        ''' callers see success and an untouched collection. Otherwise it rebuilds the collection
        ''' and then reads the Scan group followed by the Fax group, both into that same collection.
        ''' </summary>
        Public Function GetGroupAbbr() As Boolean
            If isSupportGroupAbbr() = False Then
                Return True
            End If
            ' Page size and page count: with a length of 20 and at most five pages per group,
            ' Start takes the values 1, 21, 41, 61 and 81, so at most 100 entries are requested
            ' for each send group.
            Const length As Integer = 20
            Const max As Integer = 1000
            ' offset stays 0 for every request; the paging position travels in the Start element
            ' of the XML, not in this argument.
            Dim offset As Integer = 0
            Dim ret As Integer
            '領域初期化
            Try
                Dim i As Integer
                Dim def As Integer = 1
                ' Setting the collection to Nothing and then creating a new one discards entries
                ' from any earlier read before the placeholders are added.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbrCollection
                ' One default placeholder for each number from 1 up to the configured MaxValue,
                ' numbered as strings. For example, a MaxValue of "50" gives GroupAbbrNo "1"
                ' through "50", and "0" gives none. A non-numeric MaxValue throws here, and the
                ' outer Catch returns False.
                For i = CInt(def) To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr
                    tmp.SetDefault(True)
                    tmp.GroupAbbrNo = i.ToString
                    m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(tmp.Copy)
                Next


                ' Scan group pages: page i asks for 20 entries starting at (i - 1) * 20 + 1, so
                ' the third page starts at 41.
                For i = 1 To 5
                    Dim req As String = _
                         String.Format("<AppReqGetGroupAbbr><OperatorInfo>" + _
                                       "<AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition>" + _
                                       "<SendGroup>{1}</SendGroup>" + _
                                       "<ObtainCondition><Type>OffsetList</Type><OffsetRange>" + _
                                       "<Start>{2}</Start>" + _
                                       "<Length>{3}</Length>" + _
                                       "</OffsetRange></ObtainCondition>" + _
                                       "</GroupAbbrListCondition>" + _
                                       "</AppReqGetGroupAbbr>", m_AuthKey, "Scan", (i - 1) * length + 1, length)
                    myLogger.XmlLog("GetGroupAbbr_Scan_In", req)
                    ' The request name and the full XML text are passed together with offset 0 and
                    ' max 1000. The reply is logged under the Scan name before it is checked.
                    Dim out As String = m_Req.Request("AppReqGetGroupAbbr", offset, max, req)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", out)
                    ' m_Response is overwritten on every page, so after the loops it holds only
                    ' the last reply received.
                    m_Response = out
                    If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                        ' The parser writes this page's entries into the shared collection. A
                        ' returned value below the page length is treated as the last page and
                        ' ends the Scan loop early; for example, a full page of 20 followed by 7
                        ' stops after two requests.
                        ret = CMessageUtility.SetGroupAbbrList(out, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        If ret < length Then
                            Exit For
                        End If
                    Else
                        ' On a fault reply the fault is parsed into m_Fault and GetOpenApiError is
                        ' called before returning False, so the Fax group is never read when any
                        ' Scan page fails.
                        m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                ' Same paging as the Scan loop, but with the Fax send group. Its entries go into
                ' the same collection, so Scan and Fax results end up in one list.
                For i = 1 To 5
                    Dim req As String = _
                        String.Format("<AppReqGetGroupAbbr><OperatorInfo>" + _
                                      "<AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition>" + _
                                      "<SendGroup>{1}</SendGroup>" + _
                                      "<ObtainCondition><Type>OffsetList</Type><OffsetRange>" + _
                                      "<Start>{2}</Start>" + _
                                      "<Length>{3}</Length>" + _
                                      "</OffsetRange></ObtainCondition>" + _
                                      "</GroupAbbrListCondition>" + _
                                      "</AppReqGetGroupAbbr>", m_AuthKey, "Fax", (i - 1) * length + 1, length)
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", req)
                    Dim out As String = m_Req.Request("AppReqGetGroupAbbr", offset, max, req)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", out)
                    m_Response = out
                    If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                        ret = CMessageUtility.SetGroupAbbrList(out, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        If ret < length Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                ' Reached only after both groups finished without a fault reply.
                Return True

            Catch ex As Exception
                ' Any exception here (from parsing MaxValue, the request or the parser) returns
                ' False without updating m_Fault or GetOpenApiError.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads only the first Scan group abbreviation. It does not rebuild the collection first,
        ''' so the reply is parsed into whatever GroupAbbrCollection the device object already
        ''' holds.
        ''' </summary>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean
            If isSupportGroupAbbr() = False Then
                Return True
            End If
            Const offset As Integer = 0
            Const max As Integer = 1000

            ' Used as the page Length, so the request asks for Start 1, Length 1.
            Dim sendScanMaxValue As Integer = 1

            Dim ret As Integer
            Try
                Dim req As String = _
                    String.Format("<AppReqGetGroupAbbr><OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition>" + _
                                  "<SendGroup>{1}</SendGroup>" + _
                                  "<ObtainCondition><Type>OffsetList</Type><OffsetRange>" + _
                                  "<Start>{2}</Start>" + _
                                  "<Length>{3}</Length>" + _
                                  "</OffsetRange></ObtainCondition>" + _
                                  "</GroupAbbrListCondition>" + _
                                  "</AppReqGetGroupAbbr>", m_AuthKey, "Scan", 1, sendScanMaxValue)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", req)
                Dim out As String = m_Req.Request("AppReqGetGroupAbbr", offset, max, req)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", out)
                m_Response = out
                If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                    ' The parser's return value is stored but not checked, so any acknowledged
                    ' reply counts as success here.
                    ret = CMessageUtility.SetGroupAbbrList(out, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same shape as GetGroupAbbr, but for program keys: there is a single send group and the
        ''' pages are larger. The parser also receives the device's IsCompactXps and Hdd.IsInstalled
        ''' flags.
        ''' </summary>
        Public Function GetProgramKey() As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If
            ' Pages of 100 over at most four requests give Start values 1, 101, 201 and 301, so at
            ' most 400 keys are requested.
            Const length As Integer = 100
            Dim offset As Integer = 0
            Const max As Integer = 1000
            Dim ret As Integer

            Dim masterValue As Integer
            Try
                Dim i As Integer
                Dim def As Integer = 1
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKeyCollection
                ' Unlike the group abbreviation read, a MaxValue that cannot be parsed falls back
                ' to 0. No placeholders are created in that case, but the device is still queried.
                Try
                    masterValue = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    masterValue = 0
                End Try
                ' With masterValue 0 the range 1 To 0 is empty, so the collection starts empty and
                ' holds only what the replies add.
                For i = CInt(def) To masterValue
                    Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey
                    tmp.SetDefault(True)
                    tmp.KeyNo = i.ToString
                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(tmp.Copy)
                Next

                ' Every page asks for the Send group, with BackUp set to true, using the same
                ' template apart from Start.
                For i = 1 To 4
                    Dim req As String = _
                        String.Format("<AppReqGetProgramKey>" + _
                                      "<RequestItem>ProgramKey</RequestItem>" + _
                                      "<OperatorInfo>" + _
                                      "<AuthKey>{0}</AuthKey>" + _
                                      "</OperatorInfo>" + _
                                      "<ProgramKeyListCondition>" + _
                                      "<ObtainCondition>" + _
                                      "<Type>OffsetList</Type>" + _
                                      "<OffsetRange>" + _
                                      "<Start>{1}</Start>" + _
                                      "<Length>{2}</Length>" + _
                                      "</OffsetRange>" + _
                                      "</ObtainCondition>" + _
                                      "<SendGroup>{3}</SendGroup>" + _
                                      "<BackUp>true</BackUp>" + _
                                      "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                                      "</ProgramKeyListCondition>" + _
                                      "</AppReqGetProgramKey>", m_AuthKey, (i - 1) * length + 1, length, "Send")
                    myLogger.XmlLog("GetProgramKey_Send_In", req)
                    Dim out As String = m_Req.Request("AppReqGetProgramKey", offset, max, req)
                    myLogger.XmlLog("GetProgramKey_Send_Out", out)
                    m_Response = out
                    If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                        ' The two extra flags are read from DeviceDataB02's admin settings at the
                        ' moment of each call and passed to the parser together with the
                        ' collection.
                        ret = CMessageUtility.SetProgramKeyList(out, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection,
                                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps,
                                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                        ' A returned value under 100 ends paging; for example, 100 followed by 35
                        ' stops after the second request.
                        If ret < length Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                        GetOpenApiError()
                        ' A fault on any page stops the whole read; keys parsed from earlier pages
                        ' stay in the collection.
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Like GetGroupAbbrForEntryConfirm: one request for Start 1, Length 1, parsed into the
        ''' existing ProgramKeyCollection without rebuilding it. Here the send group is fixed to
        ''' Scan in the template, not the Send group that GetProgramKey uses.
        ''' </summary>
        Public Function GetProgramKeyForEntryConfirm() As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If
            Const offset As Integer = 0
            Const max As Integer = 1000

            Dim sendScanMaxValue As Integer = 1

            Dim ret As Integer
            Try
                Dim req As String = _
                    String.Format("<AppReqGetProgramKey>" + _
                                  "<RequestItem>ProgramKey</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<ProgramKeyListCondition>" + _
                                  "<ObtainCondition>" + _
                                  "<Type>OffsetList</Type>" + _
                                  "<OffsetRange>" + _
                                  "<Start>{1}</Start>" + _
                                  "<Length>{2}</Length>" + _
                                  "</OffsetRange>" + _
                                  "</ObtainCondition>" + _
                                  "<SendGroup>Scan</SendGroup>" + _
                                  "<BackUp>true</BackUp>" + _
                                  "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                                  "</ProgramKeyListCondition>" + _
                                  "</AppReqGetProgramKey>", m_AuthKey, 1, sendScanMaxValue)

                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", req)

                Dim out As String = m_Req.Request("AppReqGetProgramKey", offset, max, req)

                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", out)

                m_Response = out
                If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                    ' Only the acknowledgement decides the result; the value returned by the
                    ' parser is not checked.
                    ret = CMessageUtility.SetProgramKeyList(out, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection,
                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps,
                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the Authentication permanent setting into
        ''' DeviceDataB02.Authentication.AuthSetting. The request is built before the Try, and max
        ''' is 0 here instead of the 1000 used by the list reads.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean
            Dim req As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo>" + _
                              "<AuthKey>{0}</AuthKey></OperatorInfo>" + _
                              "<RequestItem>Authentication</RequestItem>" + _
                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim offset As Integer = 0
            Dim max As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", req)
                Dim out As String = m_Req.Request("AppReqGetDevicePermanentSetting", offset, max, req)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", out)
                m_Response = out
                If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                    ' Success is logged as soon as the reply is acknowledged, before parsing. A
                    ' parser failure therefore still returns False after the success entry has
                    ' been logged.
                    log("GetAuthPermanentSetting", True)
                    ' When the parser returns False, the method returns False without setting
                    ' m_Fault, because the reply itself was an acknowledgement.
                    If False = CMessageUtility.SetAuthentication(out, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the Authentication setting taken from m_targetDevice.DeviceData. The message body
        ''' comes from GetAuthSettingMessage and follows LockKey and RequestItem in the request.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim offset As Integer = 0
            Dim max As Integer = 0
            Try
                'データ変換
                Dim str As String
                ' The generated fragment is inserted into the request verbatim as the {2}
                ' argument.
                str = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace)

                '要求メッセージ作成
                Dim req As String = _
                    String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>" + _
                                  "<RequestItem>Authentication</RequestItem>" + _
                                  "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, str)

                '暫定対処 (Read時にPWが返却されないため）
                Dim sr As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CServerSetting
                sr = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                ' When the generated fragment contains an empty ReusableTime element found past
                ' index 1, delTag is called with the request and the ActiveDirectoryTicket tag,
                ' and its result replaces the request before it is logged and sent.
                If str.IndexOf("<ReusableTime />") > 1 Then
                    req = delTag(req, "<ActiveDirectoryTicket>")
                End If
                sr = Nothing


                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", req)

                '要求メッセージ送信
                Dim resp As String = _
                    m_Req.Request("AppReqSetDevicePermanentSetting", offset, max, req)

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", resp)

                ' A fault reply is parsed into m_Fault and logged as a failed set before False is
                ' returned; exceptions return False without logging.
                m_Response = resp
                '応答メッセージ解析
                If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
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
        ''' Reads the AuthDevice permanent setting into PermanentSetting.AuthDeviceSetting of
        ''' DeviceDataB02.
        ''' </summary>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            Dim req As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo>" + _
                              "<AuthKey>{0}</AuthKey></OperatorInfo>" + _
                              "<RequestItem>AuthDevice</RequestItem>" + _
                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim sCardType As String = ""
            Dim offset As Integer = 0
            Dim max As Integer = 0
            ' The card type is looked up only when card authentication devices are supported;
            ' otherwise an empty string goes to SetAuthDevice. This lookup sits outside the Try,
            ' so an exception from getCardType reaches the caller instead of becoming False.
            If isSupportAuthDeviceCard() Then
                sCardType = getCardType()
            End If
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", req)
                Dim out As String = m_Req.Request("AppReqGetDevicePermanentSetting", offset, max, req)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", out)
                m_Response = out
                If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                    log("GetAuthDeviceSetting", True)
                    ' A parser failure after an acknowledged reply returns False, with the success
                    ' entry already logged.
                    If False = CMessageUtility.SetAuthDevice(out, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, sCardType) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    Return True
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the AuthDevice setting taken from m_targetDevice.DeviceData, following the same
        ''' request, log and reply pattern as the Authentication write but without the ReusableTime
        ''' check.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            Dim offset As Integer = 0
            Dim max As Integer = 0
            Try

                ' With AuthDataType None nothing is sent and the method reports success, so
                ' m_Response and m_Fault keep their previous values.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If

                'データ変換
                Dim str As String = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)

                '要求メッセージ作成
                Dim req As String = _
                    String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>" + _
                                  "<RequestItem>AuthDevice</RequestItem>" + _
                                  "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, str)

                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", req)

                '要求メッセージ送信
                Dim resp As String = _
                    m_Req.Request("AppReqSetDevicePermanentSetting", offset, max, req)

                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", resp)

                m_Response = resp
                '応答メッセージ解析
                If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Here an exception is also logged as a failed write before False is returned.
                log("WriteAuthDeviceSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the Authentication setting of m_targetDevice.DeviceData. Compared with
        ''' WriteDevicePermanentSetting_Authentication, RequestItem comes before OperatorInfo, max
        ''' is 1000 instead of 0, and there is no ReusableTime check that removes
        ''' ActiveDirectoryTicket.
        ''' </summary>
        Public Function WriteAuthentication() As Boolean
            Dim authSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting
            Const offset As Integer = 0
            Const max As Integer = 1000
            Try
                'データ変換
                Dim str As String
                authSetting = m_targetDevice.DeviceData.Authentication.AuthSetting
                str = CMessageUtility.GetAuthSettingMessage(authSetting, m_MessageNamespace)

                '要求メッセージ作成
                Dim req As String = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                  "<RequestItem>Authentication</RequestItem>" + _
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>" + _
                                  "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, str)


                myLogger.XmlLog("WriteAuthentication_In", req)

                '要求メッセージ送信
                Dim resp As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, max, req)

                myLogger.XmlLog("WriteAuthentication_Out", resp)

                m_Response = resp
                '応答メッセージ解析
                If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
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
        ''' Overload that takes the Authentication setting from the passed device instead of
        ''' m_targetDevice, while still using this sequence's m_AuthKey, m_LockKey and message
        ''' namespace. Its log entries carry the with_AuthSetting names.
        ''' </summary>
        Public Function WriteAuthentication(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As Boolean
            Dim authSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting
            Dim max As Integer = 1000
            Dim offset As Integer = 0

            Try
                'データ変換
                Dim str As String
                authSetting = _Device.DeviceData.Authentication.AuthSetting
                str = CMessageUtility.GetAuthSettingMessage(authSetting, m_MessageNamespace)

                '要求メッセージ作成
                Dim req As String = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                  "<RequestItem>Authentication</RequestItem>" + _
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>" + _
                                  "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, str)

                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", req)

                '要求メッセージ送信
                Dim resp As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, max, req)

                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", resp)

                m_Response = resp
                '応答メッセージ解析
                If CMessageUtility.IsAck(resp, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' In this overload an exception is logged as a failed set before False is
                ' returned.
                log("SetAuthPermanentSetting", False)
                Return False
            End Try

            ' The success return sits after the Try and is reached only when the acknowledged
            ' branch falls through.
            Return True
        End Function

        ''' <summary>
        ''' Reads the Tsi permanent setting into PermanentSetting.Tsi of DeviceDataB02. A fault
        ''' reply, a parser failure and an exception all end in False; the fault and the exception
        ''' are logged as a failed read.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            Dim req As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo>" + _
                              "<AuthKey>{0}</AuthKey></OperatorInfo>" + _
                              "<RequestItem>Tsi</RequestItem>" + _
                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim offset As Integer = 0
            Dim max As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", req)

                Dim out As String = m_Req.Request("AppReqGetDevicePermanentSetting", offset, max, req)

                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", out)

                m_Response = out
                If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                    log("GetTsiSetting", True)
                    If False = CMessageUtility.SetTsi(out, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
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

        ''' <summary>
        ''' Reads the Scan permanent setting into PermanentSetting.Scan of DeviceDataB02, following
        ''' the same request, log and reply steps as the Tsi read.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo>" + _
                                              "<AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                              "<RequestItem>Scan</RequestItem>" + _
                                              "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim offset As Integer = 0
            Dim max As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", req)

                Dim out As String = m_Req.Request("AppReqGetDevicePermanentSetting", offset, max, req)

                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", out)

                m_Response = out
                If CMessageUtility.IsAck(out, m_MessageNamespace) Then
                    log("GetScanSetting", True)
                    If False = CMessageUtility.SetScan(out, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(out, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    ' Among these methods only this one sets LastError, to GET_OPTION, and only
                    ' for a fault reply; parser failures and exceptions leave LastError unchanged.
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are logged as a failed read and return False without touching m_Fault
                ' or LastError.
                log("GetScanSetting", False)
                Return False
            End Try
        End Function
#End Region
    End Class
End Namespace
