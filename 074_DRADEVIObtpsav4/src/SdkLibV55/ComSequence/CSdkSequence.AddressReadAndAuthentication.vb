' These partial-class methods read address-book entries and authentication settings from the
' device, and write authentication settings back, by exchanging XML messages. Each method builds a
' request string containing m_AuthKey (and m_LockKey for writes), sends it through m_Req.Request,
' logs both directions with myLogger.XmlLog and keeps the reply in m_Response. On an Ack, the read
' methods parse the reply into collections or settings under m_targetDevice.DeviceDataB02. On a
' Nak, a method copies the fault into m_Fault and then calls GetOpenApiError. The write methods
' serialize their settings from m_targetDevice.DeviceData, or from a passed device, rather than
' DeviceDataB02. The bulk readers first rebuild their collection with default entries and then
' fetch fixed-size pages until a short page arrives.
Imports System.Xml.Xsl
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "変数"

#End Region

#Region "Read"
#Region "Address"

        ''' <summary>
        ''' Fetches a single abbreviated-dial entry, starting at position 1, and merges it into the
        ''' existing AbbrCollection without clearing that collection first. If the device does not
        ''' support this feature, the method returns True without sending any request. It returns
        ''' False on a Nak, or when an exception is caught inside the Try block.
        ''' </summary>
        Public Function GetAbbrForEntryConfirm() As Boolean


            If Me.isSupportAbbr = False Then
                Return True
            End If

            Const SEARCH_KEY As String = "None"
            Const WELL_USE As String = "false"
            Const START As Integer = 1
            Const TIMEOUT As Integer = 1000

            ' A range of Start 1 with Length 1 asks the device for exactly one record.
            Dim LENGTH As Integer = 1
            Dim offset As Integer = 0

            Try
                '1.XMLの作成
                Dim reqXML As String = String.Format("<AppReqGetAbbr>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse>" & _
                                                     "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition>" & _
                                                     "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AbbrListCondition>" & _
                                                     "</AppReqGetAbbr>", m_AuthKey, SEARCH_KEY, WELL_USE, START, LENGTH)

                '2.SSPへリクエスト
                myLogger.XmlLog("GetAbbrForEntryConfirm_In", reqXML)
                Dim resXML As String = m_Req.Request("AppReqGetAbbr", offset, TIMEOUT, reqXML)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", resXML)

                '3.レスポンス返却
                m_Response = resXML

                '4.レスポンス判定(Ack/Nak)
                Dim count As Integer
                ' Only an Ack reply is parsed. The count returned by SetAbbrList does not affect
                ' the result, so any Ack makes the method return True.
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    count = CMessageUtility.SetAbbrList(resXML, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    ' GetOpenApiError is called only after m_Fault has been filled from this
                    ' response, following the same order as every other method here.
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
            Finally
            End Try

            ' This line is reached only when the Try block threw. The exception is discarded
            ' without logging, and the caller just sees False.
            Return False

        End Function

        ''' <summary>
        ''' 短縮情報一括取得
        ''' </summary>
        Public Function GetGroupAbbr() As Boolean

            'グループ短縮未対応ならOK
            If Me.isSupportGroupAbbr = False Then
                Return True
            End If

            Const SEARCH_KEY As String = "None"
            Const WELL_USE As String = "Off"
            Const START As Integer = 1
            Const TIMEOUT As Integer = 1000

            ' Each group-abbreviation request asks for this many entries. The reply's count is
            ' then compared with it to decide whether another page is needed.
            Dim UnitSize As Integer
            UnitSize = 20

            Dim length As Integer
            Dim offset As Integer = 0
            Try
                ' The collection is replaced before anything is fetched, so entries from an
                ' earlier call cannot survive. From this point on it holds only the defaults and
                ' the parsed pages.
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New DataObjectV55.Device.Address.CGroupAbbrCollection

                ' MaxValue comes from the already loaded GroupAbbrConfiguration. If it is not
                ' numeric, Integer.Parse throws and the method returns False before any request is
                ' sent. As an example, a MaxValue of "3" pre-fills default entries numbered "1",
                ' "2" and "3".
                For i As Integer = 1 To Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    Dim groupAbb As New DataObjectV55.Device.Address.CGroupAbbr
                    groupAbb.SetDefault(True)
                    groupAbb.GroupAbbrNo = i.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(groupAbb.Copy)
                Next

                ' The Scan group is fetched in at most five pages of 20. For i = 3, Start is (3 -
                ' 1) * 20 + 1 = 41, so the five pages start at 1, 21, 41, 61 and 81. This loop
                ' therefore covers entries up to 100.
                For i As Integer = 1 To 5
                    '1.XMLの作成
                    Dim reqXML As String = String.Format("<AppReqGetGroupAbbr>" & _
                                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                         "<GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>{2}</SearchKey><WellUse>{3}</WellUse>" & _
                                                         "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{4}</Start><Length>{5}</Length></OffsetRange></ObtainCondition>" & _
                                                         "</GroupAbbrListCondition>" & _
                                                         "</AppReqGetGroupAbbr>", m_AuthKey, "Scan", SEARCH_KEY, WELL_USE, (i - 1) * UnitSize + 1, UnitSize)

                    '2.SSPへリクエスト
                    myLogger.XmlLog("GetGroupAbbr_Scan_In", reqXML)
                    Dim resXML As String = m_Req.Request("AppReqGetGroupAbbr", offset, TIMEOUT, reqXML)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", resXML)

                    '3.レスポンス返却
                    m_Response = resXML

                    '4.レスポンス判定(Ack/Nak)
                    If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                        ' A page that returns exactly 20 entries leads to the next page. Any
                        ' smaller count, including 0, ends the Scan pass. A fifth full page ends
                        ' the pass anyway, because the loop limit is reached.
                        length = CMessageUtility.SetGroupAbbrList(resXML, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        If length < UnitSize Then
                            Exit For
                        End If
                    Else
                        ' A Nak on any Scan page returns False at once, so the Fax pass is never
                        ' requested.
                        m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next


                ' The Fax group is paged in the same way, with the same 20-entry pages and
                ' five-page limit. Its results go into the same GroupAbbrCollection, after the
                ' Scan results.
                For i As Integer = 1 To 5
                    '1.XMLの作成
                    Dim reqXML As String = String.Format("<AppReqGetGroupAbbr>" & _
                                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                         "<GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>{2}</SearchKey><WellUse>{3}</WellUse>" & _
                                                         "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{4}</Start><Length>{5}</Length></OffsetRange></ObtainCondition>" & _
                                                         "</GroupAbbrListCondition>" & _
                                                         "</AppReqGetGroupAbbr>", m_AuthKey, "Fax", SEARCH_KEY, WELL_USE, (i - 1) * UnitSize + 1, UnitSize)

                    '2.SSPへリクエスト
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", reqXML)
                    Dim resXML As String = m_Req.Request("AppReqGetGroupAbbr", offset, TIMEOUT, reqXML)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", resXML)

                    '3.レスポンス返却
                    m_Response = resXML

                    '4.レスポンス判定(Ack/Nak)
                    If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                        length = CMessageUtility.SetGroupAbbrList(resXML, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        If length < UnitSize Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                ' This is the only read method here that logs the exception text before returning
                ' False.
                myLogger.XmlLog("GetGroupAbbr_Error", ex.ToString)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' 短縮情報一括取得
        ''' </summary>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean

            ' Like GetAbbrForEntryConfirm, this fetches a single Scan-group entry from position 1
            ' into the existing GroupAbbrCollection, without resetting it. Because of that, it
            ' relies on whatever entries the collection already holds.
            If Me.isSupportGroupAbbr = False Then
                Return True
            End If

            Const SEARCH_KEY As String = "None"
            Const WELL_USE As String = "Off"
            Const START As Integer = 1
            Const TIMEOUT As Integer = 1000

            Dim resultCount As Integer
            Dim offset As Integer = 0
            ' With Length 1, the device is asked for one record only.
            Dim LENGTH As Integer = 1

            Try

                '1.XMLの作成
                Dim reqXML As String = String.Format("<AppReqGetGroupAbbr>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>{2}</SearchKey><WellUse>{3}</WellUse>" & _
                                                     "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{4}</Start><Length>{5}</Length></OffsetRange></ObtainCondition>" & _
                                                     "</GroupAbbrListCondition>" & _
                                                     "</AppReqGetGroupAbbr>", m_AuthKey, "Scan", SEARCH_KEY, WELL_USE, 1, LENGTH)

                '2.SSPへリクエスト
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", reqXML)
                Dim resXML As String = m_Req.Request("AppReqGetGroupAbbr", offset, TIMEOUT, reqXML)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", resXML)

                '3.レスポンス返却
                m_Response = resXML

                '4.レスポンス判定(Ack/Nak)
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    ' Any Ack returns True, whatever resultCount is.
                    resultCount = CMessageUtility.SetGroupAbbrList(resXML, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
            End Try

            Return False
        End Function

        ''' <summary>
        ''' ProgramKey一括取得
        ''' </summary>
        Public Function GetProgramKey() As Boolean

            ' This reads up to four pages of 100 program keys for the "Send" group into a freshly
            ' rebuilt ProgramKeyCollection. If the feature is not supported, it returns True
            ' without sending anything.
            If Me.isSupportProgramKey = False Then
                Return True
            End If

            Const TIMEOUT As Integer = 1000
            Const offset As Integer = 0
            ' Each page requests 100 records, and a reply with fewer than 100 entries ends the
            ' paging.
            Dim recordSize As Integer = 100

            Try
                Dim length As Integer

                ' The collection is discarded and recreated, so only the defaults below and the
                ' fetched pages remain.
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New DataObjectV55.Device.Address.CProgramKeyCollection

                Dim maxValue As Integer
                '登録情報を作成
                Try
                    ' Unlike GetGroupAbbr, a non-numeric MaxValue does not abort the method here.
                    ' It is treated as 0, which skips the default fill, and the requests are still
                    ' sent.
                    maxValue = Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    maxValue = 0
                End Try
                For i As Integer = 1 To maxValue
                    Dim programKey As New DataObjectV55.Device.Address.CProgramKey
                    programKey.SetDefault(True)
                    programKey.KeyNo = i.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(programKey.Copy)
                Next

                ' For i = 4, Start is ((4 - 1) * 100) + 1 = 301, so the pages start at 1, 101, 201
                ' and 301, and at most 400 keys are read.
                For i As Integer = 1 To 4
                    '1.XMLの作成
                    Dim reqXML As String = String.Format("<AppReqGetProgramKey>" & _
                                                         "<RequestItem>ProgramKey</RequestItem>" & _
                                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                         "<ProgramKeyListCondition>" & _
                                                         "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition>" & _
                                                         "<SendGroup>{3}</SendGroup>" & _
                                                         "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                                                         "</ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, ((i - 1) * recordSize) + 1, recordSize, _
                                                         "Send")
                    '2.SSPへリクエスト
                    myLogger.XmlLog("GetProgramKey_Send_In", reqXML)
                    Dim resXML As String = m_Req.Request("AppReqGetProgramKey", offset, TIMEOUT, reqXML)
                    myLogger.XmlLog("GetProgramKey_Send_Out", resXML)

                    '3.レスポンス返却
                    m_Response = resXML

                    '4.レスポンス判定(Ack/Nak)
                    If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                        ' SetProgramKeyList also receives the CompactXps and HDD-installed flags
                        ' from DeviceDetailInfo, so those settings should be loaded first. If any
                        ' object on that path is Nothing, the resulting exception is caught and
                        ' the method returns False.
                        length = CMessageUtility.SetProgramKeyList(resXML, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, _
                                                                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                        ' A short page means no more keys remain. A full fourth page also ends the
                        ' loop, because the loop limit is reached.
                        If length < recordSize Then Exit For
                    Else
                        m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
            End Try
            Return False
        End Function

        ''' <summary>
        ''' ProgramKey一括取得
        ''' </summary>
        Public Function GetProgramKeyForEntryConfirm() As Boolean

            ' This fetches one program key, at position 1, into the existing ProgramKeyCollection
            ' without resetting it. It asks for the "Scan" group, whereas the bulk GetProgramKey
            ' asks for "Send".
            If Me.isSupportProgramKey = False Then
                Return True
            End If

            Const TIMEOUT As Integer = 1000
            Const OFFSET As Integer = 0
            ' With Length 1, the device returns at most one record.
            Dim LENGTH As Integer = 1
            Dim resultCount As Integer

            Try

                '1.XMLの作成
                Dim reqXML As String = String.Format("<AppReqGetProgramKey>" & _
                                                     "<RequestItem>ProgramKey</RequestItem>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<ProgramKeyListCondition>" & _
                                                     "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition>" & _
                                                     "<SendGroup>{3}</SendGroup>" & _
                                                     "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                                                     "</ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, 1, LENGTH, _
                                                     "Scan")
                '2.SSPへリクエスト
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", reqXML)
                Dim resXML As String = m_Req.Request("AppReqGetProgramKey", OFFSET, TIMEOUT, reqXML)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", resXML)

                '3.レスポンス返却
                m_Response = resXML

                '4.レスポンス判定(Ack/Nak)
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    ' The same two device flags as in GetProgramKey are passed to the parser. Any
                    ' Ack returns True, regardless of resultCount.
                    resultCount = CMessageUtility.SetProgramKeyList(resXML, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, _
                                                                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
            End Try
            Return False
        End Function

#End Region

#Region "Authentication"
        '認証設定(パーマネント設定)取得情報
        Public Function GetDevicePermanentSetting_Authentication() As Boolean

            'リクエスト作成
            Dim reqXML As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                 "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                 "<RequestItem>Authentication</RequestItem>" & _
                                                 "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            ' This request is sent with a timeout of 0, while the address reads above use 1000.
            ' The value is passed to m_Req.Request unchanged.
            Dim offset As Integer = 0
            Const timeout As Integer = 0

            Try

                'リクエスト送信
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", reqXML)
                ' Only the request string is built outside the Try block. A failure from this call
                ' onwards is caught, logged as a failed GetAuthPermanentSetting and returned as
                ' False.
                Dim resXML As String = m_Req.Request("AppReqGetDevicePermanentSetting", offset, timeout, reqXML)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", resXML)
                m_Response = resXML

                'レスポンス判定
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    ' Success is logged as soon as the Ack is seen, before parsing. A later parse
                    ' failure therefore still leaves a success entry in the log.
                    log("GetAuthPermanentSetting", True)
                    ' If SetAuthentication cannot apply the reply to AuthSetting, the method
                    ' returns False even though the device answered with an Ack.
                    If CMessageUtility.SetAuthentication(resXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are recorded only as a failed GetAuthPermanentSetting, and the
                ' exception text itself is not logged.
                log("GetAuthPermanentSetting", False)
            End Try
            Return False
        End Function

        '認証設定書き込み
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean

            ' This writes the authentication settings serialized from DeviceData, not from
            ' DeviceDataB02, using m_LockKey. Its timeout is 0. An exception returns False without
            ' logging.
            Dim offset As Integer = 0
            Dim timeout As Integer = 0

            Try
                'パラメータ作成
                Dim AuthenticationMessage As String = CMessageUtility.GetAuthSettingMessage(Me.m_targetDevice.DeviceData.Authentication.AuthSetting, Me.m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting)

                'リクエスト作成
                Dim reqXML As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>" & _
                                                     "<RequestItem>Authentication</RequestItem>" & _
                                                     "{2}" & _
                                                     "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, AuthenticationMessage)

                Dim serverSetting As DataObjectV55.Device.UserAuth.Parameter.CServerSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

                ' When "<ReusableTime />" occurs in the serialized settings at an index greater
                ' than 1, the request is replaced by delTag's result for "<ActiveDirectoryTicket>"
                ' before it is sent.
                If AuthenticationMessage.IndexOf("<ReusableTime />") > 1 Then
                    reqXML = delTag(reqXML, "<ActiveDirectoryTicket>")
                End If

                serverSetting = Nothing

                'リクエスト送信
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", reqXML)
                ' The message sent here is the reqXML left after the optional delTag step.
                Dim resXML As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, timeout, reqXML)
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", resXML)
                m_Response = resXML

                'レスポンス判定
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    ' On an Ack, the method only logs success. It does not re-read or compare the
                    ' stored settings.
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
            End Try
            Return False
        End Function

        '認証デバイス設定(パーマネント設定)取得情報
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean

            'リクエスト作成
            Dim reqXML As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                 "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                 "<RequestItem>AuthDevice</RequestItem>" & _
                                                 "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            ' CardType stays empty unless the device supports authentication cards. In that case
            ' the empty value is what SetAuthDevice receives.
            Dim CardType As String = ""
            Dim offset As Integer = 0
            Dim timeout As Integer = 0

            'NoAuthモードであればSSP_SETはAll_No(5)とする
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                ' When SimpleAuthenticateMode is None, the method returns True without contacting
                ' the device. This mode lives in the same AuthSetting object that
                ' GetDevicePermanentSetting_Authentication passes to SetAuthentication.
                Return True
            End If

            '読み込み設定は無い
            If Me.isSupportAuthDeviceCard = True Then
                ' getCardType runs outside the Try block, so any exception it raises reaches the
                ' caller instead of becoming a False result.
                CardType = getCardType()
            End If

            Try

                'リクエスト送信
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", reqXML)
                Dim resXML As String = m_Req.Request("AppReqGetDevicePermanentSetting", offset, timeout, reqXML)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", resXML)
                m_Response = resXML

                'レスポンス判定
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    log("GetAuthDeviceSetting", True)
                    ' A parse failure returns False after success has already been logged.
                    If CMessageUtility.SetAuthDevice(resXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, CardType) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    ' Unlike the other methods here, a Nak returns True. Callers therefore carry
                    ' on, with the fault still recorded in m_Fault and a failure entry in the log.
                    Return True
                End If

                Return True

            Catch ex As Exception
            End Try
            Return False
        End Function

        '認証デバイス設定書き込み
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean

            ' Timeout 0 is passed unchanged to m_Req.Request, as in the other permanent-setting
            ' calls.
            Dim offset As Integer = 0
            Dim timeout As Integer = 0

            Try
                'AuthenticationがNoAuthであればAuthDeviceSetting送信無し
                If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    ' When AuthDataType is None, nothing is sent and the method reports success.
                    Return True
                End If

                'パラメータ作成
                Dim AuthDeviceMessage As String = CMessageUtility.GetAuthDeviceSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, Me.m_MessageNamespace)

                'リクエスト作成
                Dim reqXML As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>" & _
                                                     "<RequestItem>AuthDevice</RequestItem>" & _
                                                     "{2}" & _
                                                     "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, AuthDeviceMessage)

                'リクエスト送信
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", reqXML)
                ' The request carries m_LockKey together with the settings serialized from
                ' DeviceData.
                Dim resXML As String = m_Req.Request("AppReqSetDevicePermanentSetting", offset, timeout, reqXML)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", resXML)
                m_Response = resXML

                'レスポンス判定
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    log("WriteAuthDeviceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAuthDeviceSetting", False)
                    ' One specific error description is treated as success. The fault stays in
                    ' m_Fault, and a failure entry has already been logged. If the fault has no
                    ' detail or Result, the exception is caught and the method returns False.
                    If "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                        Return True
                    End If
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' The write methods log failure on an exception. Most read methods return
                ' False without logging.
                log("WriteAuthDeviceSetting", False)
            End Try
            Return False
        End Function

#End Region

#End Region

#Region "書き込み"

        ''' <summary>
        ''' 認証を書き込む
        ''' </summary>
        ''' <returns>処理結果</returns>
        ''' <remarks>False:NG、True:OK</remarks>
        Public Function WriteAuthentication() As Boolean

            ' This overload serializes DeviceData's AuthSetting with the device's own IP-filter
            ' flag. Unlike WriteDevicePermanentSetting_Authentication, it uses timeout 1000,
            ' places RequestItem before OperatorInfo and skips the ReusableTime check. An
            ' exception returns False without logging.
            Dim offset As Integer = 0
            Dim timeout As Integer = 1000

            Try
                Dim Authentication As DataObjectV55.Device.UserAuth.CAuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting
                Dim AuthenticationMessage As String = CMessageUtility.GetAuthSettingMessage(Authentication, Me.m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting)
                Dim reqXML As String = String.Format( _
                                                     "<AppReqSetDevicePermanentSetting>" & _
                                                     "<RequestItem>Authentication</RequestItem>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>" & _
                                                     "{2}" & _
                                                     "</AppReqSetDevicePermanentSetting>", _
                                                     Me.m_AuthKey, _
                                                     Me.m_LockKey, _
                                                     AuthenticationMessage)

                'リクエスト送信
                myLogger.XmlLog("WriteAuthentication_In", reqXML)
                Dim resXML As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", offset, timeout, reqXML)
                myLogger.XmlLog("WriteAuthentication_Out", resXML)
                Me.m_Response = resXML

                'レスポンス判定
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    ' Success is logged under the same name that
                    ' WriteDevicePermanentSetting_Authentication uses.
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
            End Try
            Return False
        End Function


        ''' <summary>
        ''' This overload serializes the AuthSetting of the passed device instead of m_targetDevice.
        ''' It uses the caller's flag in place of the device's IsAllowIPFilterSetting value, while
        ''' still sending with this sequence's m_AuthKey and m_LockKey. If _Device or any object on
        ''' its AuthSetting path is Nothing, the exception is caught, logged as a failure and
        ''' returned as False.
        ''' </summary>
        Public Function WriteAuthentication(ByVal _Device As DataObjectV55.CDevice, ByVal CanNoAuthPrintFilter As Boolean) As Boolean

            Dim offset As Integer = 0
            Dim timeout As Integer = 1000

            Try
                Dim Authentication As DataObjectV55.Device.UserAuth.CAuthSetting = _Device.DeviceData.Authentication.AuthSetting
                Dim AuthenticationMessage As String = CMessageUtility.GetAuthSettingMessage(Authentication, Me.m_MessageNamespace, CanNoAuthPrintFilter)
                Dim reqXML As String = String.Format( _
                                                     "<AppReqSetDevicePermanentSetting>" & _
                                                     "<RequestItem>Authentication</RequestItem>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>" & _
                                                     "{2}" & _
                                                     "</AppReqSetDevicePermanentSetting>", _
                                                     Me.m_AuthKey, _
                                                     Me.m_LockKey, _
                                                     AuthenticationMessage)

                'リクエスト送信
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", reqXML)
                Dim resXML As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", offset, timeout, reqXML)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", resXML)
                Me.m_Response = resXML

                'レスポンス判定
                If CMessageUtility.IsAck(resXML, m_MessageNamespace) Then
                    ' An Ack is the only success condition. Nothing is read back from the reply.
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Unlike the parameterless overload, this one logs a failure when an exception
                ' occurs.
                log("SetAuthPermanentSetting", False)
            End Try
            Return False
        End Function

#End Region

    End Class

End Namespace
