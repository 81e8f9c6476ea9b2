' Reads address-book groups, program keys and permanent settings (authentication, auth device,
' TSI, scan) from a device, and writes authentication and auth-device settings to it, as XML
' messages sent through m_Req.Request. Each method concatenates a request containing m_AuthKey,
' plus m_LockKey for writes. It logs the request and reply with myLogger.XmlLog, keeps the reply
' in m_Response and tests it with CMessageUtility.IsAck. On an ack, readers parse the reply into
' m_targetDevice.DeviceDataB02. On a non-ack, m_Fault is taken from the reply and GetOpenApiError
' is called. Writers serialise from DeviceData, not from the DeviceDataB02 that readers fill. An
' exception inside a method's Try becomes a False return.
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.ConvertV50
Imports CardPluginLib

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "アドレス帳機能(アドレス帳Window取得)"

        ''' <summary>P42() OpenAPI SDK用 GetGroupAbbrメソッド</summary>
        ''' <returns>取得結果</returns>
        Public Function GetGroupAbbr() As Boolean

            'Abbr未対応の場合、Trueを返す
            If Not isSupportGroupAbbr() Then
                ' When group abbreviations are unsupported, the method reports success without
                ' sending anything or touching GroupAbbrCollection, so a True result does not mean
                ' data was read.
                Return True
            End If

            ' resCount takes the count returned by SetGroupAbbrList for one page and is compared
            ' with read_length to decide whether another page is needed.
            Dim resCount As Integer
            Dim i As Integer
            Dim j As Integer

            'Access Timeout
            Dim acceptTime As Integer = 0
            'Receive Size (KB)
            Dim receiveSize As Integer = 1000

            ' Page size for the offset requests. Each send group is read in at most 5 pages,
            ' starting at 1, 21, 41, 61 and 81, so at most 100 entries per group are requested.
            Dim read_length As Integer = 20

            Dim reqMsg As String
            Dim resMsg As String

            Try
                ' The collection is replaced, so entries from any earlier read are dropped before
                ' the pages below are parsed into it.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New DataObjectV515s.Device.Address.CGroupAbbrCollection

                ' Pre-fills one default entry per number from 1 to
                ' GroupAbbrConfiguration.MaxValue, with GroupAbbrNo set to the number as text. If
                ' MaxValue is 0 or negative, nothing is added. If it is not a valid integer,
                ' Integer.Parse throws and the outer Catch returns False before any request is
                ' sent.
                For i = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    Dim objGroupAbbr As New DataObjectV515s.Device.Address.CGroupAbbr
                    objGroupAbbr.SetDefault(True)
                    objGroupAbbr.GroupAbbrNo = i.ToString

                    m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(objGroupAbbr.Copy)
                Next

                ' First pass reads the Scan send group. The start offset is (i - 1) * 20 + 1, so i
                ' = 3 gives 41. If all five pages come back full, the loop still stops after the
                ' fifth page.
                For i = 1 To 5
                    reqMsg = "<AppReqGetGroupAbbr>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<GroupAbbrListCondition>" & _
                            "<SendGroup>" & "Scan" & "</SendGroup>" & _
                            "<SearchKey>None</SearchKey>" & _
                            "<WellUse>Off</WellUse>" & _
                            "<ObtainCondition>" & _
                                "<Type>OffsetList</Type>" & _
                                "<OffsetRange>" & _
                                    "<Start>" & ((i - 1) * read_length + 1) & "</Start>" & _
                                    "<Length>" & read_length & "</Length>" & _
                                "</OffsetRange>" & _
                            "</ObtainCondition>" & _
                        "</GroupAbbrListCondition>" & _
                        "</AppReqGetGroupAbbr>"

                    myLogger.XmlLog("GetGroupAbbr_Scan_In", reqMsg)
                    resMsg = m_Req.Request("AppReqGetGroupAbbr", acceptTime, receiveSize, reqMsg)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", resMsg)

                    ' m_Response is overwritten by every page, so after the method returns it
                    ' holds the last page's reply or the faulting reply.
                    m_Response = resMsg

                    If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                        resCount = CMessageUtility.SetGroupAbbrList(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

                        ' A page shorter than read_length is taken as the end of the list. A page
                        ' of exactly 20 triggers another request, which may return nothing.
                        If resCount < read_length Then
                            Exit For
                        End If

                    Else
                        ' A fault on any Scan page returns False at once. The Fax pass is skipped
                        ' and the collection keeps whatever earlier pages already wrote into it.
                        m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                        GetOpenApiError()

                        'Fault
                        Return False
                    End If
                Next

                ' Second pass repeats the same paging for the Fax send group into the same
                ' collection. resCount is reused, and the Scan pass's value has no effect here.
                For j = 1 To 5
                    reqMsg = "<AppReqGetGroupAbbr>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<GroupAbbrListCondition>" & _
                            "<SendGroup>" & "Fax" & "</SendGroup>" & _
                            "<SearchKey>None</SearchKey>" & _
                            "<WellUse>Off</WellUse>" & _
                            "<ObtainCondition>" & _
                                "<Type>OffsetList</Type>" & _
                                "<OffsetRange>" & _
                                    "<Start>" & ((j - 1) * read_length + 1) & "</Start>" & _
                                    "<Length>" & read_length & "</Length>" & _
                                "</OffsetRange>" & _
                            "</ObtainCondition>" & _
                        "</GroupAbbrListCondition>" & _
                        "</AppReqGetGroupAbbr>"
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", reqMsg)
                    resMsg = m_Req.Request("AppReqGetGroupAbbr", acceptTime, receiveSize, reqMsg)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", resMsg)

                    m_Response = resMsg

                    If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                        resCount = CMessageUtility.SetGroupAbbrList(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

                        If resCount < read_length Then
                            Exit For
                        End If

                    Else
                        'Fault
                        m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                ' Reached only when both passes ended without a non-ack reply or exception.
                Return True

            Catch ex As Exception
                ' Exceptions, including a bad MaxValue or a failed request, return False without
                ' setting m_Fault, so m_Fault may still describe an older fault.
                Return False
            End Try

        End Function

        ''' <summary>P42() OpenAPI SDK用 GetGroupAbbrメソッド</summary>
        ''' <returns>取得結果</returns>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean

            'Abbr未対応の場合、Trueを返す
            If Not isSupportGroupAbbr() Then
                ' Same rule as GetGroupAbbr: when abbreviations are unsupported, True is returned
                ' with no request.
                Return True
            End If

            Dim resCount As Integer

            'Access Timeout
            Dim acceptTime As Integer = 0
            'Receive Size (KB)
            Dim receiveSize As Integer = 1000

            ' Asks for a single Scan entry at offset 1, rather than paging through the list.
            Dim read_length As Integer = 1

            Dim reqMsg As String
            Dim resMsg As String

            Try

                reqMsg = "<AppReqGetGroupAbbr>" & _
                    "<OperatorInfo>" & _
                            "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                    "<GroupAbbrListCondition>" & _
                        "<SendGroup>" & "Scan" & "</SendGroup>" & _
                        "<SearchKey>None</SearchKey>" & _
                        "<WellUse>Off</WellUse>" & _
                        "<ObtainCondition>" & _
                            "<Type>OffsetList</Type>" & _
                            "<OffsetRange>" & _
                                "<Start>" & "1" & "</Start>" & _
                                "<Length>" & read_length & "</Length>" & _
                            "</OffsetRange>" & _
                        "</ObtainCondition>" & _
                    "</GroupAbbrListCondition>" & _
                    "</AppReqGetGroupAbbr>"

                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", reqMsg)
                resMsg = m_Req.Request("AppReqGetGroupAbbr", acceptTime, receiveSize, reqMsg)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", resMsg)

                m_Response = resMsg

                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                    ' Unlike GetGroupAbbr, the collection is neither replaced nor pre-filled here.
                    ' The reply is parsed into whatever GroupAbbrCollection already holds, and
                    ' resCount is not used afterwards.
                    resCount = CMessageUtility.SetGroupAbbrList(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()

                    'Fault
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>P42() OpenAPI SDK用 GetProgramKeyメソッド</summary>
        ''' <returns>取得結果</returns>
        Public Function GetProgramKey() As Boolean

            'ProgramKey未対応の場合、Trueを返す
            If Not isSupportProgramKey() Then
                ' When program keys are unsupported, the method returns True with no request and
                ' leaves ProgramKeyCollection as it was.
                Return True
            End If

            Dim resCount As Integer
            Dim i As Integer

            'Access Timeout
            Dim acceptTime As Integer = 0
            'Receive Size (KB)
            Dim receiveSize As Integer = 1000

            ' Page size 100 over at most 4 pages gives starts of 1, 101, 201 and 301, so at most
            ' 400 keys are requested.
            Dim read_length As Integer = 100

            Dim reqMsg As String
            Dim resMsg As String
            Dim maxNo As Integer

            Try
                ' The old collection is discarded so stale keys do not survive a re-read.
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New DataObjectV515s.Device.Address.CProgramKeyCollection

                ' Unlike the group-abbreviation read, an unparsable or missing MaxValue is not
                ' fatal. maxNo becomes 0, no defaults are added and the requests are still sent.
                Try
                    maxNo = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    maxNo = 0
                End Try

                ' With maxNo = 0 this loop runs no iterations, so the collection holds only what
                ' the replies add.
                For i = 1 To maxNo
                    Dim objKey As New DataObjectV515s.Device.Address.CProgramKey
                    objKey.SetDefault(True)
                    objKey.KeyNo = i.ToString

                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(objKey.Copy)
                Next

                ' Reads the Send group. Each request has BackUp set to true and carries a
                ' BackUpPassword element.
                For i = 1 To 4
                    reqMsg = "<AppReqGetProgramKey>" & _
                        "<RequestItem>ProgramKey</RequestItem>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<ProgramKeyListCondition>" & _
                            "<ObtainCondition>" & _
                                "<Type>OffsetList</Type>" & _
                                "<OffsetRange>" & _
                                    "<Start>" & ((i - 1) * read_length + 1) & "</Start>" & _
                                    "<Length>" & read_length & "</Length>" & _
                                "</OffsetRange>" & _
                            "</ObtainCondition>" & _
                            "<SendGroup>" & "Send" & "</SendGroup>" & _
                            "<BackUp>true</BackUp>" & _
                            "<BackUpPassword>" & "YOUR_BACKUP_PASSWORD" & "</BackUpPassword>" & _
                        "</ProgramKeyListCondition>" & _
                    "</AppReqGetProgramKey>"

                    myLogger.XmlLog("GetProgramKey_Send_In", reqMsg)
                    resMsg = m_Req.Request("AppReqGetProgramKey", acceptTime, receiveSize, reqMsg)
                    myLogger.XmlLog("GetProgramKey_Send_Out", resMsg)


                    m_Response = resMsg

                    If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                        ' Besides the reply, SetProgramKeyList receives the device's IsCompactXps
                        ' and Hdd.IsInstalled flags. Their values at this moment in DeviceDataB02
                        ' are what the parse sees.
                        resCount = CMessageUtility.SetProgramKeyList(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)

                        ' A reply with fewer than 100 keys ends the paging, while exactly 100 asks
                        ' for the next offset.
                        If resCount < read_length Then
                            Exit For
                        End If

                    Else
                        ' A fault on any page returns False and leaves keys from earlier pages in
                        ' the collection.
                        m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                        GetOpenApiError()

                        'Fault
                        Return False
                    End If
                Next

                ' Reached after a short page or after the fourth full page, whichever comes first.
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>P42() OpenAPI SDK用 GetProgramKeyメソッド</summary>
        ''' <returns>取得結果</returns>
        Public Function GetProgramKeyForEntryConfirm() As Boolean

            'ProgramKey未対応の場合、Trueを返す
            If Not isSupportProgramKey() Then
                ' Returns success without a request when program keys are unsupported.
                Return True
            End If

            Dim resCount As Integer

            'Access Timeout
            Dim acceptTime As Integer = 0
            'Receive Size (KB)
            Dim receiveSize As Integer = 1000

            ' Only the key at offset 1 is requested.
            Dim read_length As Integer = 1

            Dim reqMsg As String
            Dim resMsg As String

            Try
                ' This single-entry request uses SendGroup Scan, whereas GetProgramKey pages
                ' through Send.
                reqMsg = "<AppReqGetProgramKey>" & _
                        "<RequestItem>ProgramKey</RequestItem>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<ProgramKeyListCondition>" & _
                            "<ObtainCondition>" & _
                                "<Type>OffsetList</Type>" & _
                                "<OffsetRange>" & _
                                    "<Start>" & "1" & "</Start>" & _
                                    "<Length>" & read_length & "</Length>" & _
                                "</OffsetRange>" & _
                            "</ObtainCondition>" & _
                            "<SendGroup>" & "Scan" & "</SendGroup>" & _
                            "<BackUp>true</BackUp>" & _
                            "<BackUpPassword>" & "YOUR_BACKUP_PASSWORD" & "</BackUpPassword>" & _
                        "</ProgramKeyListCondition>" & _
                    "</AppReqGetProgramKey>"


                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", reqMsg)
                resMsg = m_Req.Request("AppReqGetProgramKey", acceptTime, receiveSize, reqMsg)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", resMsg)

                m_Response = resMsg

                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                    ' The collection is not cleared first, so the parsed key is merged into
                    ' whatever ProgramKeyCollection already holds.
                    resCount = CMessageUtility.SetProgramKeyList(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()

                    'Fault
                    Return False
                End If

                ' resCount is not checked, so an ack reply that yields no key still returns True.
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "認証機能(機器設定Window取得)"
        ''' <summary>CS14() "Authentication"を機器から取得</summary>
        ''' <returns>  すべての処理を問題なく実行できた場合はtrue</returns>
        ''' <remarks>　</remarks>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean
            Dim requestMessage As String
            Dim responseMessage As String
            Dim retVal As Boolean
            Dim acceptTime As Integer = 0
            ' receiveSize is 0 here, while the address-book reads pass 1000. The value is handed
            ' straight to m_Req.Request.
            Dim receiveSize As Integer = 0

            'リクエストメッセージの設定
            requestMessage = "<AppReqGetDevicePermanentSetting>" & _
            "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
            "</OperatorInfo>" & _
            "<RequestItem>" & "Authentication" & "</RequestItem>" & _
          "</AppReqGetDevicePermanentSetting>"

            ' The request is built before the Try. Only sending, logging and parsing are covered
            ' by the Catch.
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", requestMessage)

                'リクエスト実行
                responseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", acceptTime, receiveSize, requestMessage)

                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", responseMessage)

                m_Response = responseMessage


                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    ' Success is logged as soon as the ack is seen, before SetAuthentication runs,
                    ' so a later conversion failure still leaves a success log entry.
                    log("GetAuthPermanentSetting", True)
                    'データオブジェクトに変換し返却用プロパティに値を設定
                    retVal = CMessageUtility.SetAuthentication(responseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    'データ変換に失敗した場合
                    If retVal = False Then
                        ' A conversion failure returns False without filling m_Fault or calling
                        ' GetOpenApiError.
                        Return False
                    End If

                Else
                    ' Non-ack: m_Fault is filled from the reply and GetOpenApiError runs before
                    ' the failure is logged.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthPermanentSetting", False)
                    Return False
                End If


            Catch ex As Exception
                'エラー時は「False」を返す
                Return False
            End Try

            ' True means an ack was received and SetAuthentication accepted it into
            ' DeviceDataB02.Authentication.AuthSetting.
            Return True

        End Function

        ''' <summary>CS15() "Authentication"を機器に設定</summary>
        ''' <returns>  すべての処理を問題なく実行できた場合はtrue</returns>
        ''' <remarks>　</remarks>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean

            ' Despite the m_ prefix these are locals, not class fields.
            Dim m_acceptTime As Integer = 0
            Dim m_receiveSize As Integer = 0

            Dim outString As String
            Dim requestMessage As String
            Dim responseMessage As String

            Try
                'データオブジェクトをメッセージに変換
                outString = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace)

                'リクエストメッセージの設定
                requestMessage = "<AppReqSetDevicePermanentSetting>" & _
                "<OperatorInfo>" & _
                  "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>" & m_LockKey & "</LockKey>" & _
                "<RequestItem>" & "Authentication" & "</RequestItem>" & _
                outString & _
                "</AppReqSetDevicePermanentSetting>"

                '不要なタグを消す
                With m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                    ' IndexOf returns -1 when the tag is absent. When a self-closing ReusableTime
                    ' element appears at a position greater than 1 in the serialised settings, the
                    ' ActiveDirectoryTicket element is removed from the full request with delTag.
                    ' For example, "<A><ReusableTime /></A>" has the tag at 3, so the ticket
                    ' element is removed.
                    If (outString.IndexOf("<ReusableTime />") > 1) Then
                        requestMessage = delTag(requestMessage, "<ActiveDirectoryTicket>")
                    End If
                End With

                ' The logged request is the one after any tag removal, so the log matches what was
                ' sent.
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", requestMessage)

                'リクエスト実行
                responseMessage = m_Req.Request("AppReqSetDevicePermanentSetting", m_acceptTime, m_receiveSize, requestMessage)

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", responseMessage)

                ' m_Response keeps the reply whether it is an ack or a fault.
                m_Response = responseMessage

                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    ' A non-ack records the fault, logs failure and returns False. Exceptions in
                    ' the Catch below return False without logging.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                'エラー時は「False」を返す
                Return False
            End Try

            ' True only after the device acknowledged the write.
            Return True

        End Function

        ''' <summary>CS14() "AuthDevice"を機器から取得</summary>
        ''' <returns>  すべての処理を問題なく実行できた場合はtrue</returns>
        ''' <remarks>　</remarks>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            Dim requestMessage As String
            Dim responseMessage As String
            Dim retVal As Boolean
            Dim acceptTime As Integer = 0
            Dim receiveSize As Integer = 0
            ' Stays empty unless the device supports card auth devices. The empty value is what
            ' SetAuthDevice then receives.
            Dim strCardType As String = ""

            'リクエストメッセージの設定
            requestMessage = "<AppReqGetDevicePermanentSetting>" & _
            "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
            "</OperatorInfo>" & _
            "<RequestItem>" & "AuthDevice" & "</RequestItem>" & _
          "</AppReqGetDevicePermanentSetting>"

            '2016.07.26 Printing Function
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode Then
                ' When the simple authentication mode in DeviceDataB02 is ErrorMode, the method
                ' returns True without asking the device. It relies on the authentication read
                ' having already filled that value.
                Return True
            End If

            ' getCardType runs outside the Try, so an exception it throws reaches the caller
            ' instead of becoming False.
            If isSupportAuthDeviceCard() Then
                strCardType = getCardType()
            End If

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", requestMessage)

                'リクエスト実行
                responseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", acceptTime, receiveSize, requestMessage)

                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", responseMessage)

                m_Response = responseMessage


                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    ' Success is logged before conversion, as in the other readers.
                    log("GetAuthDeviceSetting", True)
                    'データオブジェクトに変換し返却用プロパティに値を設定
                    retVal = CMessageUtility.SetAuthDevice(responseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, strCardType)
                    'データ変換に失敗した場合
                    If retVal = False Then
                        ' A conversion failure returns False with no fault recorded.
                        Return False
                    End If

                Else
                    ' Unlike the other readers, a non-ack reply still returns True. m_Fault is
                    ' filled and GetOpenApiError runs, so the fault is recorded while the caller
                    ' sees success.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    Return True
                End If


            Catch ex As Exception
                'エラー時は「False」を返す
                Return False
            End Try

            ' True covers both the converted ack and the ErrorMode early return.
            Return True

        End Function

        ''' <summary>CS15() "AuthDevice"を機器に設定</summary>
        ''' <returns>  すべての処理を問題なく実行できた場合はtrue</returns>
        ''' <remarks>　</remarks>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean

            Dim m_acceptTime As Integer = 0
            Dim m_receiveSize As Integer = 0

            Dim outString As String
            Dim requestMessage As String
            Dim responseMessage As String

            Try
                ' When no auth data type is set in DeviceData, nothing is sent and the write
                ' counts as successful.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If

                'データオブジェクトをメッセージに変換
                outString = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)

                'リクエストメッセージの設定
                requestMessage = "<AppReqSetDevicePermanentSetting>" & _
                "<OperatorInfo>" & _
                  "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>" & m_LockKey & "</LockKey>" & _
                "<RequestItem>" & "AuthDevice" & "</RequestItem>" & _
                outString & _
                "</AppReqSetDevicePermanentSetting>"

                ' The request carries m_LockKey, unlike the reads.
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", requestMessage)

                'リクエスト実行
                responseMessage = m_Req.Request("AppReqSetDevicePermanentSetting", m_acceptTime, m_receiveSize, requestMessage)

                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", responseMessage)

                m_Response = responseMessage

                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    ' Success log uses the tag WriteAuthDeviceSetting for both outcomes, so log
                    ' entries are told apart only by the flag.
                    log("WriteAuthDeviceSetting", True)
                Else
                    ' Non-ack: the fault is recorded, failure is logged and False is returned.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' Unlike WriteDevicePermanentSetting_Authentication, an exception here is logged
                ' as a failure before False is returned.
                log("WriteAuthDeviceSetting", False)
                'エラー時は「False」を返す
                Return False
            End Try

            ' True after an ack, or after the early return when AuthDataType is None.
            Return True

        End Function

        ''' <summary>Authenticationを機器に設定</summary>
        ''' <returns>  すべての処理を問題なく実行できた場合はtrue</returns>
        ''' <remarks>　</remarks>
        Public Function WriteAuthentication() As Boolean

            Dim m_acceptTime As Integer = 0
            ' receiveSize is 1000 here, while WriteDevicePermanentSetting_Authentication passes 0
            ' for the same message type.
            Dim m_receiveSize As Integer = 1000

            Dim requestMessage As String
            Dim responseMessage As String

            Try

                ' Reads from DeviceData of m_targetDevice, the same source as
                ' WriteDevicePermanentSetting_Authentication.
                Dim AuthSetting As CAuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting

                ' Differs from WriteDevicePermanentSetting_Authentication in two ways: RequestItem
                ' precedes OperatorInfo, and no ReusableTime check or ActiveDirectoryTicket
                ' removal is done. The serialised settings go in as a String.Format argument, so
                ' braces inside them are not treated as format items.
                Dim strAuthSettingMessage As String = CMessageUtility.GetAuthSettingMessage(AuthSetting, m_MessageNamespace)

                'リクエストメッセージの設定
                requestMessage = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                               "<RequestItem>Authentication</RequestItem>" & _
                                               "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey>" & _
                                               "{2}" & _
                                               "</AppReqSetDevicePermanentSetting>", _
                                                m_AuthKey, _
                                                m_LockKey, _
                                                strAuthSettingMessage _
                                               )

                ' Logged under WriteAuthentication_In, separate from the permanent-setting write's
                ' log tag.
                myLogger.XmlLog("WriteAuthentication_In", requestMessage)

                'リクエスト実行
                responseMessage = m_Req.Request("AppReqSetDevicePermanentSetting", m_acceptTime, m_receiveSize, requestMessage)

                myLogger.XmlLog("WriteAuthentication_Out", responseMessage)

                m_Response = responseMessage

                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    ' Non-ack: the fault is recorded and the write is reported as failed.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                'エラー時は「False」を返す
                Return False
            End Try

            ' True only after an ack. An exception returns False without a failure log entry.
            Return True

        End Function

        ''' <summary>Authenticationを機器に設定</summary>
        ''' <returns>  すべての処理を問題なく実行できた場合はtrue</returns>
        ''' <remarks>　</remarks>
        Public Function WriteAuthentication(_Device As CDevice) As Boolean

            Dim m_acceptTime As Integer = 0
            Dim m_receiveSize As Integer = 1000

            Dim requestMessage As String
            Dim responseMessage As String

            Try

                ' Serialises the settings of the device passed in instead of m_targetDevice. The
                ' AuthKey, LockKey, m_Response and m_Fault still belong to this sequence object. A
                ' Nothing argument raises an exception, which the Catch turns into False.
                Dim AuthSetting As CAuthSetting = _Device.DeviceData.Authentication.AuthSetting

                Dim strAuthSettingMessage As String = CMessageUtility.GetAuthSettingMessage(AuthSetting, m_MessageNamespace)

                'リクエストメッセージの設定
                requestMessage = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                               "<RequestItem>Authentication</RequestItem>" & _
                                               "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey>" & _
                                               "{2}" & _
                                               "</AppReqSetDevicePermanentSetting>", _
                                                m_AuthKey, _
                                                m_LockKey, _
                                                strAuthSettingMessage _
                                               )

                ' Distinct log tags separate this overload's traffic from the parameterless one.
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", requestMessage)

                'リクエスト実行
                responseMessage = m_Req.Request("AppReqSetDevicePermanentSetting", m_acceptTime, m_receiveSize, requestMessage)

                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", responseMessage)

                m_Response = responseMessage

                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    ' Non-ack handling matches the parameterless overload.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

            Catch ex As Exception
                'エラー時は「False」を返す
                log("SetAuthPermanentSetting", False)
                ' This overload logs a failure on exceptions before returning False, unlike the
                ' parameterless one.
                Return False
            End Try

            ' True only after the device acknowledged the write.
            Return True

        End Function
#End Region

#Region "送信・通信機能 - Tsi"

        ''' <summary> CS13() P10 Terminal情報を取得 OpenAPI SDK用 GetDevicePermanentSetting/Tsiメソッド</summary>
        ''' <returns>true:成功 false:失敗</returns>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean

            Dim requestMessage As String
            Dim responseMessage As String

            'リクエストメッセージの設定
            requestMessage = "<AppReqGetDevicePermanentSetting>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                "</OperatorInfo>" & _
                "<RequestItem>" & "Tsi" & "</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>"


            'アクセス情報
            Dim acceptTime As Integer = 0
            ' Access values are passed unchanged to m_Req.Request for the Tsi item.
            Dim receiveSize As Integer = 0

            Try
                ' Only the send, log and parse steps sit inside the Try. The request text is
                ' already built.
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", requestMessage)

                'リクエスト要求
                responseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", acceptTime, receiveSize, requestMessage)

                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", responseMessage)

                m_Response = responseMessage

                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    ' The success log comes before SetTsi, so it records the ack, not the
                    ' conversion result.
                    log("GetTsiSetting", True)

                    'レスポンスをDeviceオブジェクトに設定
                    Dim result As Boolean = CMessageUtility.SetTsi(responseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi)

                    'データ変換に失敗した場合
                    If result = False Then
                        ' A SetTsi failure returns False without a fault being recorded.
                        Return False
                    End If
                Else
                    ' Non-ack: the fault is captured and GetOpenApiError runs before the failure
                    ' log and the False return.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetTsiSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions are logged as failures here, unlike in the authentication reader.
                log("GetTsiSetting", False)
                'エラー時は「False」を返す
                Return False
            End Try

            ' True means the Tsi setting in DeviceDataB02 was converted from an ack reply.
            Return True
        End Function

#End Region

#Region "スキャン機能(スキャンWindow取得)"

        ''' <summary>"Scan"を機器から取得 </summary>
        ''' <returns>  すべての処理を問題なく実行できた場合はtrue</returns>
        ''' <remarks>　</remarks>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim requestMessage As String
            Dim responseMessage As String
            Dim retVal As Boolean
            Dim acceptTime As Integer = 0
            ' receiveSize 0 is passed to m_Req.Request unchanged, as in the other
            ' permanent-setting reads.
            Dim receiveSize As Integer = 0

            'リクエストメッセージの設定
            requestMessage = "<AppReqGetDevicePermanentSetting>" & _
            "<OperatorInfo>" & _
              "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
            "</OperatorInfo>" & _
            "<RequestItem>" & "Scan" & "</RequestItem>" & _
          "</AppReqGetDevicePermanentSetting>"

            Try
                ' Logging, sending and parsing are all inside the Try, so a failure in any of them
                ' returns False.
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", requestMessage)


                'リクエスト実行
                responseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", acceptTime, receiveSize, requestMessage)

                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", responseMessage)

                m_Response = responseMessage


                'レスポンスメッセージ内容確認
                If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = True) Then
                    ' Success is logged on ack, before SetScan converts the reply.
                    log("GetScanSetting", True)
                    'データオブジェクトに変換し返却用プロパティに値を設定
                    retVal = CMessageUtility.SetScan(responseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan)
                    'データ変換に失敗した場合
                    If retVal = False Then
                        ' A conversion failure returns False without setting m_Fault or LastError.
                        Return False
                    End If

                Else
                    ' Only this reader also sets LastError, to GET_OPTION, on a non-ack reply.
                    ' Exceptions and conversion failures leave LastError as it was.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetScanSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If


            Catch ex As Exception
                'エラー時は「False」を返す
                log("GetScanSetting", False)
                ' The exception is logged as a failure before returning False.
                Return False
            End Try

            ' True means the Scan setting in DeviceDataB02 was converted from an ack reply.
            Return True

        End Function

#End Region


    End Class
End Namespace
