' Reads a device's permanent settings and user authentication data over the OpenAPI request
' channel and stores the parsed results in the shared m_targetDevice model. It also offers
' predicates that answer support questions from that model. Each getter builds an XML request
' carrying m_AuthKey, logs it, sends it through m_Req.Request, then logs the reply and keeps it in
' m_Response. On an ack the reply goes to one CMessageUtility setter that fills a single branch of
' DeviceDataB02; on a nack the parsed fault goes into m_Fault and GetOpenApiError is called.
' Failures come back as Boolean results: every exception inside a getter's Try is caught and
' turned into False after a log entry. The isSupport and getCardType helpers only read what has
' already been stored in DeviceDataB02, so their answers depend on those settings being loaded
' first; GetUserAuthSetting, for example, consults isSupportUser before sending anything.
Imports DRADEVIO.bt.psa.v4.Data
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.AuthInfo
Imports DataObjectV2 = DRADEVIO.bt.psa.v4.DataObjectV2
Imports Logger = DRADEVIO.bt.psa.v4.SdkLibV65.Logger

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "デバイスの共用設定を取得します (GetDevicePermanentSetting)"
        '--------------------------------------------------------------------------------
        '　機能：デバイスの共用設定を取得します (GetDevicePermanentSetting)
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：
        '
        '　備考：
        '   やむを得ず、プロジェクト単位の処理を抜き出したため、汎用的なsdk.v4向け処理を記述してはいけない
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_Tsi() As Boolean

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            '
            '29.5-1も以降
            'デバイスのTSI設定を取得する
            Dim sRequest As String = String.Format( _
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Tsi</RequestItem></AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            ' Both sync values stay at zero and are passed straight to m_Req.Request.
            ' GetUserAuthSetting is the only method in this class part that passes a non-zero
            ' value in the third argument.
            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            ' The variable is assigned only after Request returns. If Request throws, m_Response
            ' keeps the reply stored by an earlier call.
            Dim sResponse As String '応答電文

            ' Logging, the request and parsing all sit inside one Try. A failure in any of them
            ' ends in the same False result with no rethrow.
            Try
                ' The request XML, AuthKey included, is logged before sending, so the log shows
                ' what was attempted even when Request throws.
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", sRequest)
                'TSI設定取得開始
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", iSendSync, iReceiveSync, sRequest)
                'TSI設定の設定取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                ' IsAck decides between the two paths using m_MessageNamespace. The reply is
                ' already in m_Response on both paths, so callers can inspect a faulted reply as
                ' well.
                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    ' Success is logged as soon as the ack is seen and before SetTsi runs. A True
                    ' log entry can therefore still be followed by a False return if the setter
                    ' rejects the reply.
                    Me.log("GetTsiSetting", True)
                    ' SetTsi fills PermanentSetting.Tsi. If it returns anything but True, the
                    ' method returns False and leaves m_Fault and LastError as they were, because
                    ' no fault was parsed.
                    If (CMessageUtility.SetTsi(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) <> True) Then
                        Return False
                    End If
                Else
                    ' m_Fault is set before GetOpenApiError is called, so that call runs with this
                    ' reply's fault already in place.
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetTsiSetting", False)
                    Return False
                End If

                ' True means the reply was acked and SetTsi accepted it.
                Return True

            Catch ex As Exception
                ' Neither the exception object nor its message is logged or kept; only the tag
                ' with False reaches the log. m_Fault also keeps whatever it held before.
                Me.log("GetTsiSetting", False)
                Return False
            End Try


        End Function
#End Region


#Region "デバイスのスキャン設定を取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスのスキャン設定を取得する
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：
        '
        '　備考：
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_Scan() As Boolean

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            '
            '29.5-1も以降
            Dim sRequest As String = String.Format( _
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Scan</RequestItem></AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            ' Same message as the Tsi getter. Only the RequestItem text Scan and the setter used
            ' on an ack differ.
            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            Dim sResponse As String '応答電文

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", sRequest)
                'Scan設定取得開始
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", iSendSync, iReceiveSync, sRequest)
                'Scan設定の設定取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    Me.log("GetScanSetting", True)
                    ' SetScan fills the PermanentSetting.Scan branch. A False from it returns
                    ' False without setting LastError.
                    If (CMessageUtility.SetScan(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) <> True) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetScanSetting", False)
                    ' On a nack only the Scan, Fax and CommonPaperHandling getters set LastError
                    ' to GET_OPTION. The Tsi, FileListStamp, HeaderFooter, NetworkFax and IFax
                    ' getters leave LastError unchanged, and so does every exception path.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetScanSetting", False)
                Return False
            End Try


        End Function
#End Region

#Region "デバイスのファイル情報をリスト取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスのファイル情報をリスト取得する
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：
        '   刻印情報を取得するための単体通信
        '　備考：
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            '
            '29.5-1も以降
            'デバイスのファイル情報をリスト取得する

            Dim offset As Integer = 1
            ' One request asks for a fixed window: Start 1 and Length 8, so entries 1 to 8. There
            ' is no loop, so Stamp entries past that window are never requested.
            Dim length As Integer = 8

            ' This getter sends AppReqGetFileInfo with an OffsetList ObtainCondition instead of
            ' AppReqGetDevicePermanentSetting. The same name is passed to Request as the message
            ' type, so the two must match.
            Dim sRequest As String = String.Format( _
                 "<AppReqGetFileInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Stamp</RequestItem><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></AppReqGetFileInfo>",
                 m_AuthKey, offset, length _
                )

            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            Dim sResponse As String '応答電文

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", sRequest)
                'ファイル情報リストの取得開始
                sResponse = m_Req.Request("AppReqGetFileInfo", iSendSync, iReceiveSync, sRequest)
                'ファイル情報リストの取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    Me.log("GetFileInfStamp", True)
                    ' SetFileListStamp stores the returned entries in
                    ' PermanentSetting.FileListStamp. The log tag here, GetFileInfStamp, differs
                    ' from the XmlLog tags above, so tracing one call in the log needs both names.
                    If (CMessageUtility.SetFileListStamp(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) <> True) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFileInfStamp", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetFileInfStamp", False)
                Return False
            End Try


        End Function
#End Region

#Region "デバイスのFAX設定を取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスのFAX設定を取得する
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：GetFaxSetting αF0.1-3
        '　備考：
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_Fax() As Boolean

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            '
            '29.5-1も以降
            Dim sRequest As String = String.Format( _
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Fax</RequestItem></AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            Dim sResponse As String '応答電文

            Try
                ' RequestItem Fax; the flow is otherwise the same as the Scan getter, including
                ' LastError being set on a nack.
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", sRequest)
                'FAX設定取得開始
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", iSendSync, iReceiveSync, sRequest)
                'FAX設定の設定取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    Me.log("GetFaxSetting", True)
                    ' SetFax fills PermanentSetting.Fax. Its False result is returned without a
                    ' failure log, since the True entry has already been written.
                    If (CMessageUtility.SetFax(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) <> True) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFaxSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                Return False
            End Try


        End Function
#End Region

#Region "デバイスの一般用紙設定を取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスの一般用紙設定を取得する (GetDevicePermanentSetting_CommonPaperHandling)
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：GetCommonPaperHandlingSetting αF1-4

        '　備考：機能A-21
        '　備考：やむを得ず、プロジェクト単位の処理を抜き出したため、汎用的なsdk.v4向け処理を記述してはいけない
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_CommonPaperHandling() As Boolean

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            Dim sRequest As String = String.Format( _
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>CommonPaperHandling</RequestItem></AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            Dim sResponse As String '応答電文

            Try
                ' RequestItem CommonPaperHandling travels on the same
                ' AppReqGetDevicePermanentSetting message as the Tsi, Scan and Fax getters.
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_In", sRequest)
                '一般用紙設定取得開始
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", iSendSync, iReceiveSync, sRequest)
                '一般用紙設定の取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    Me.log("GetCommonPaperHandlingSetting", True)
                    ' SetCommonPaperHandling writes the CommonPaperHandling branch that later
                    ' readers of PermanentSetting use.
                    If (CMessageUtility.SetCommonPaperHandling(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) <> True) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetCommonPaperHandlingSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetCommonPaperHandlingSetting", False)
                Return False
            End Try


        End Function
#End Region

#Region "デバイスの HeaderFooter 基本情報を取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスの HeaderFooter 基本情報を取得する
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：GetHeaderFooterInf α63.40
        '　備考：α63.40
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            Dim sRequest As String = String.Format( _
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>HeaderFooter</RequestItem></AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            Dim sResponse As String '応答電文

            Try
                ' RequestItem here is HeaderFooter, while the method, log tags and stored field
                ' use the name HeaderFooterInf.
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", sRequest)
                'HeaderFooter 基本情報取得開始
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", iSendSync, iReceiveSync, sRequest)
                'HeaderFooter 基本情報の取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    Me.log("GetHeaderFooterInf", True)
                    ' The ProgramKeyCollection update below runs only after SetHeaderFooterInf has
                    ' succeeded, because it takes the freshly stored HeaderFooterInf as input.
                    ' When the setter fails, the program keys are left as they were.
                    If (CMessageUtility.SetHeaderFooterInf(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) <> True) Then
                        Return False
                    End If
                    'デバイス情報設定処理

                    '取得したHeaderFooter 基本情報を基に、プログラムキーの利用可否を更新する
                    Call CMessageUtility.CheckHeaderHooterEnable( _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, _
                        m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection _
                    )

                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetHeaderFooterInf", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetHeaderFooterInf", False)
                Return False
            End Try


        End Function
#End Region

#Region "デバイスの Network Fax 設定を取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスの Network Fax 設定を取得する
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：GetNetworkFax
        '　備考：α64.20
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            Dim sRequest As String = String.Format( _
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>NetworkFax</RequestItem></AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            Dim sResponse As String '応答電文

            Try
                ' RequestItem NetworkFax. Unlike the other getters, the acked result here also
                ' rewrites two SupportFunction flags.
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", sRequest)
                'Network Fax 設定取得開始
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", iSendSync, iReceiveSync, sRequest)
                'Network Fax 設定の取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    ' This getter logs under GetFaxSetting, as the Fax and IFax getters do, so
                    ' their log lines cannot be told apart by tag alone.
                    Me.log("GetFaxSetting", True)
                    ' SetNetworkFax fills NetworkFaxPermanentInf. The support flags below are
                    ' rewritten only after it succeeds and are read from the values it just
                    ' stored.
                    If (Not CMessageUtility.SetNetworkFax( _
                        sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf)) Then
                        Return False
                    End If

                    ' α製品（α52）の場合、一旦、CSDKLib側にてサポート処理を実施。
                    ' （アプリケーション側ではサポートのプロジェクト差（PrintWithCard）を吸収するため、
                    ' 　CSDKLib側にて基本的な切り替え処理を実施しておく。）
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax) Then
                        ' IPアドレス入力時設定：αファックス→対応
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        ' IPアドレス入力時設定：InternetFax→非対応
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If

                    ' Both flags are overwritten on every acked, parsed reply rather than only
                    ' switched on. For example, a reply with IsFaxTypeIPAddressFax True and
                    ' IsFaxTypeSipFax False sets IsSupportIpAddressFax True and
                    ' IsSupportSipAdapter False.
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax) Then
                        ' IPアドレス入力時設定：SIPファックス→対応
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        ' IPアドレス入力時設定：SIPファックス→非対応
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFaxSetting", False)
                    ' On a nack this getter stores the fault and then returns True rather than
                    ' False. Callers therefore see success while NetworkFaxPermanentInf and both
                    ' support flags keep their earlier values.
                    Return True
                End If

                Return True

            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                Return False
            End Try


        End Function
#End Region

#Region "デバイスのIFax設定を取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスのIFax設定を取得する
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：GetFaxSetting αF0.1-4
        '　備考：
        '--------------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            ' αF0.1-4 αFAX：対応しない
            If (Not isSupportInternetFax()) Then
                ' When isSupportInternetFax is False, True is returned at once with no request.
                ' m_Response, m_Fault and the Ifax branch then keep their previous values.
                Return True
            End If

            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            '
            '29.5-1も以降
            Dim sRequest As String = String.Format( _
                "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", _
                m_AuthKey)

            Dim iSendSync As Integer = 0
            Dim iReceiveSync As Integer = 0

            Dim sResponse As String '応答電文

            Try
                ' The request is logged and sent only once the support check above has passed.
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", sRequest)
                'IFax設定取得開始
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", iSendSync, iReceiveSync, sRequest)
                'IFax設定の設定取得成功
                myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", sResponse)

                'デバイスから返ってきた応答電文をm_Responseに保存する
                'このフィールドを通して、アプリケーションは応答電文を取得し、パースすることができる。
                'この後は値チェックとコード変換だけ
                m_Response = sResponse

                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                    Me.log("GetFaxSetting", True)
                    ' SetIFax fills PermanentSetting.Ifax; note the field spelling Ifax, which
                    ' matches the RequestItem text.
                    If (CMessageUtility.SetIFax(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) <> True) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFaxSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                Return False
            End Try


        End Function
#End Region

#Region "デバイスのユーザー認証設定を取得する"
        '--------------------------------------------------------------------------------
        '　機能：デバイスのユーザー認証設定を取得する
        '　引数：
        '　戻値：True:成功、False:失敗
        '　機能説明：GetUserAuthSetting αF3.27
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function isSupportUserAuthAndTrack() As Boolean
            ' True only when SimpleAuthenticateMode is exactly UserAuthAndTrack. UserAuth alone
            ' gives False.
            If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            Else
                Return True
            End If
        End Function

        Protected Function isSupportUser() As Boolean
            Dim authMode As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' UserAuth and UserAuthAndTrack count as user support; TrackAccount and None do not.
            ' For example, a TrackAccount device makes GetUserAuthSetting return True without
            ' fetching the user list.
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select
        End Function

        '----------------------------------------------------------------------------
        '　機能：パブリックユーザーがサポートされているか確認
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function isSupportPublicUser() As Boolean

            ' Here the rule is the reverse of isSupportUser: any mode other than TrackAccount and
            ' None gives True. An exception while walking the property chain is turned into False
            ' by the Try.
            Try
                '機能概要：PublicUserのサポートは、SimpleAunthentionModeと関連して判定する。
                Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                        Return False
                    Case Else
                End Select
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        '----------------------------------------------------------------------------
        '　機能：デバイスがAuthDeviceをサポートしているか確認する
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function isSupportAuthDevice() As Boolean
            Dim authDeviceType As String
            authDeviceType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod


            '基本的にこの判定（導入されている外部認証装置種別）で判定する。
            '※但し、「DeviceAndExtServer」の場合は対象外とする
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                ' An AuthType of DeviceAndExtServer gives False before DeviceAuthMethod is
                ' examined, so even a CardAuth or BiometricAuth device then reports no auth
                ' device.
                Return False
            End If
            Dim authType As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType

            ' A Nothing or empty DeviceAuthMethod gives False. Checking this first keeps the
            ' Equals calls below from running on Nothing.
            If (authDeviceType Is Nothing OrElse "".Equals(authDeviceType)) Then
                Return False
            End If
            ' Only the exact, case-sensitive strings BiometricAuth and CardAuth count; any other
            ' value gives False.
            If authDeviceType.Equals("BiometricAuth") Then
                Return True
            ElseIf authDeviceType.Equals("CardAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

#Region "測定データタイプを取得"
        '--------------------------------------------------------------------------------
        '　機能：測定データタイプを取得する
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function GetAuthDataType() As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' Returns the stored AuthDataType with no check of DeviceAuthMethod or AuthType, so a
            ' value is returned even when no device method is set.
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function
#End Region

#Region "測定データタイプ2を取得"
        '--------------------------------------------------------------------------------
        '　機能：測定データタイプ2を取得する
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function GetAuthDataType2() As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' Reads AuthDataCardType2 but returns the same enum type as GetAuthDataType.
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function
#End Region

        '----------------------------------------------------------------------------
        '　機能：デバイスがBiometricAuthをサポートしているか確認する
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            Dim authDeviceType As String
            authDeviceType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' Unlike isSupportAuthDevice, this ignores AuthType, so a DeviceAndExtServer device
            ' whose method is BiometricAuth still gives True.
            If (authDeviceType Is Nothing OrElse "".Equals(authDeviceType)) Then
                Return False
            End If
            If authDeviceType.Equals("BiometricAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        '----------------------------------------------------------------------------
        '　機能：デバイスがカード認証をサポートしているか確認する
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function isSupportAuthDeviceCard() As Boolean
            Dim authDeviceType As String
            authDeviceType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If (authDeviceType Is Nothing OrElse "".Equals(authDeviceType)) Then
                Return False
            End If
            ' Only the exact string CardAuth gives True. As with the biometric check, AuthType is
            ' not consulted.
            If (authDeviceType.Equals("CardAuth")) Then
                Return True
            Else
                Return False
            End If
        End Function

        '----------------------------------------------------------------------------
        '　機能：デバイスのカード認証の種別を取得する
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function getCardType() As String
            Dim authDeviceType As String
            authDeviceType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' An empty string is returned for a Nothing or empty method, for BiometricAuth and for
            ' any unknown method. Only CardAuth reads CardAuthSetting.CardType.
            If (authDeviceType Is Nothing OrElse "".Equals(authDeviceType)) Then
                Return ""
            End If
            If authDeviceType.Equals("BiometricAuth") Then
                Return ""
            ElseIf authDeviceType.Equals("CardAuth") Then
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType

            Else
                Return ""
            End If
        End Function

#Region "デバイスのカード認証の種別を取得する(2種類目)"
        '--------------------------------------------------------------------------------
        '　機能：デバイスのカード認証の種別を取得する(2種類目)
        '　機能説明：
        '　備考：
        '--------------------------------------------------------------------------------
        Protected Function getCardType2() As String
            Dim authDeviceType As String
            authDeviceType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If (authDeviceType Is Nothing OrElse "".Equals(authDeviceType)) Then
                Return ""
            End If
            If authDeviceType.Equals("BiometricAuth") Then
                Return ""
            ElseIf authDeviceType.Equals("CardAuth") Then
                ' Same gate as getCardType, reading CardType2 instead. Like getCardType, it does
                ' not consult AuthType.
                Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2

            Else
                Return ""
            End If
        End Function
#End Region

        Protected Function isSupportTrack() As Boolean
            Dim trackType As String
            trackType = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' TrackType is expected to be set: calling Equals on Nothing raises
            ' NullReferenceException, and this method has no Try to catch it.
            If trackType.Equals("None") Then
                Return False
            End If

            ' Both conditions must hold: TrackType is not None and SimpleAuthenticateMode is not
            ' None. For example, TrackType Password with mode None still gives False.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                Return False
            End If

            Return True
        End Function

        Protected Function isTrackTypePasswordOnly() As Boolean
            Dim trackType As String
            trackType = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' Only the exact string Password gives True. It has the same requirement as
            ' isSupportTrack that TrackType is not Nothing.
            If trackType.Equals("Password") Then
                Return True
            End If
            Return False
        End Function

        Public Function GetUserAuthSetting() As Boolean

            ' With no user authentication in use, no request is sent and True is returned, so
            ' skipping counts as success for callers.
            If (Not Me.isSupportUser()) Then
                Return True
            End If
            ' α5-8 [GetUserSetting]ロジック（ユーザーリスト情報取得－AuthDevice＆Password認証共通）
            '指定されたRequestItemに従って、必要を設定項目を取得し、
            'デバイスに対して設定する
            'デバイスのユーザー認証設定を取得する
            Dim iSendSync As Integer = 0

            Dim sResponse As String '応答電文

            ' Command
            Dim getUserListCommand As String

            ' 単位取得num
            Dim maxObtainNum As Integer = 1000

            ' 繰り返し1回ずつの取得件数（レスポンス内の件数とは異なり、リクエストパラメーターとなる値）
            Dim reqListLen As Integer = 100

            ' 前回取得offset
            Dim beforeOffset As Integer = 0

            ' 今回取得件数（レスポンス内の件数）
            Dim userListCount As Integer
            Dim errorflg As Boolean = False
            Try
                ' cnt counts pages from 1. With reqListLen 100 and beforeOffset 0, Start is
                ' (cnt-1)*100+1, which gives 1, 101, 201 and so on up to 901 for cnt 10.
                Dim cnt As Integer = 1
                Do
                    ' Each page asks for reqListLen users from that Start. The template also
                    ' carries the BackUp and BackUpPassword elements on every page.
                    getUserListCommand = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>",
                                       m_AuthKey,
                                       (cnt - 1) * reqListLen + 1 + beforeOffset,
                                       reqListLen
                                       )
                    myLogger.XmlLog("GetUserAuthSetting_In", getUserListCommand)
                    ' maxObtainNum, 1000, is passed as the third argument to Request, where the
                    ' other getters pass zero. It also equals the most the loop can ask for: 10
                    ' pages of 100.
                    sResponse = Me.m_Req.Request("AppReqGetUserAuthSetting", iSendSync, maxObtainNum, getUserListCommand)
                    myLogger.XmlLog("GetUserAuthSetting_Out", sResponse)

                    ' m_Response holds only the latest page, so after the loop it contains the
                    ' final request's reply, not the whole list.
                    m_Response = sResponse

                    ' On each acked page, SetUserList writes into UserCollection and returns a
                    ' count, and that count decides whether another page is fetched.
                    If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then

                        ' ユーザーリストの取得
                        userListCount = CMessageUtility.SetUserList(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)

                        'α5-8 - 11
                        Me.log(NameOf(GetUserAuthSetting), True)

                        '念の為、繰り返し中断処理ガード
                        If errorflg OrElse (userListCount >= reqListLen) Then
                            ' 取得数 >= リクエスト数の場合、まだ情報が残っている可能性があるため、次のOffset指定にて繰り返し実施。
                        Else
                            ' Paging stops when a page returns fewer than reqListLen entries. For
                            ' example, 250 users give counts of 100, 100 and 50, and the third
                            ' page ends the loop. A page of exactly 100 triggers one more request,
                            ' which may return 0.
                            Exit Do
                        End If

                    Else
                        m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log(NameOf(GetUserAuthSetting), False)
                        ' A nack on any page stores the fault. When AuthType is DeviceAndExtServer
                        ' the method still returns True, otherwise False. Pages already passed to
                        ' SetUserList before the nack are not rolled back here.
                        If "DeviceAndExtServer".Equals(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then

                            Return True
                        Else
                            Return False
                        End If
                    End If
                    ' At most 10 requests are made. If the tenth page is still full, the loop ends
                    ' anyway and True is returned, so users beyond offset 1000 are not read.
                    cnt = cnt + 1
                Loop While cnt <= 10
                Return True
            Catch ex As Exception

                ' α5-8 - 12
                Me.log(NameOf(GetUserAuthSetting), False)
                ' Any exception, including one from SetUserList partway through paging, returns
                ' False and leaves earlier pages in UserCollection.
                Return False
            End Try


        End Function
#End Region

    End Class
End Namespace
