' Reads address-book data (Abbr entries, group Abbr entries, program keys) and authentication
' settings from a device, and writes authentication settings back to it. Each method builds an XML
' request string, sends it through m_Req.Request, logs the request and the reply, and stores the
' raw reply in m_Response. An acknowledged reply (CMessageUtility.IsAck) is parsed into the device
' model; otherwise the fault goes into m_Fault and GetOpenApiError runs. Reads fill
' m_targetDevice.DeviceDataB02 and writes serialise m_targetDevice.DeviceData, all sharing
' m_AuthKey, m_LockKey and m_MessageNamespace.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataConvertV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV62.ComSequence

Partial Public MustInherit Class CSdkSequence
#Region "メンバー変数"

#End Region

#Region "機能コマンド"
#Region "アドレス帳取得 Address"
#Region "GetAbbrForEntryConfirm"

    ''' <summary>
    ''' GetAbbrForEntryConfirm
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Function GetAbbrForEntryConfirm() As Boolean

        '動作可能条件チェック
        If Not Me.isSupportAbbr() Then
            ' When isSupportAbbr reports no support, the method returns True without sending
            ' anything, so a caller cannot tell a skipped fetch from a completed one.
            Return True
        End If

        '内部変数
        Dim functionResult As Boolean

        'ローカル変数
        Dim targetMfpResult As Integer
        ' The start and max values are only passed as Request's second and third arguments; they
        ' are separate from the Start and Length elements inside the XML body.
        Dim start As Integer
        Dim responseCount As Integer
        Dim max As Integer
        Dim baseNum As Integer

        Dim searchkey As String
        Dim sendXml As String
        Dim responseXml As String

        ' The literal "None" is written into the SearchKey element, and WellUse is filled with
        ' "false" below.
        searchkey = "None"

        start = 0
        max = 1000

        ' baseNum becomes the Length element and the literal 1 becomes Start, so the request asks
        ' for the first Abbr entry only (Start=1, Length=1), not the full list.
        baseNum = 1

        Try
            ' リクエストXML生成

            sendXml = _
        String.Format( _
            "<AppReqGetAbbr>" _
                & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                & "</OperatorInfo>" _
                & "<AbbrListCondition>" _
                    & "<SearchKey>{1}</SearchKey>" _
                    & "<WellUse>{2}</WellUse>" _
                    & "<ObtainCondition>" _
                        & "<Type>OffsetList</Type>" _
                        & "<OffsetRange>" _
                            & "<Start>{3}</Start>" _
                            & "<Length>{4}</Length>" _
                        & "</OffsetRange>" _
                    & "</ObtainCondition>" _
                    & "<BackUp>true</BackUp>" _
                    & "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                & "</AbbrListCondition>" _
            & "</AppReqGetAbbr>", _
            m_AuthKey, _
            searchkey, _
            "false", _
            1, _
            baseNum _
            )

            ' リクエスト送信

            myLogger.XmlLog("GetAbbrForEntryConfirm_In", sendXml)
            ' The first argument repeats the root element name of the request body.
            responseXml = m_Req.Request("AppReqGetAbbr", start, max, sendXml)
            'Response XMLロード等
            myLogger.XmlLog("GetAbbrForEntryConfirm_Out", responseXml)
            ' m_Response keeps the raw reply whether or not it is acknowledged, so it is available
            ' to callers after a failure as well.
            m_Response = responseXml
            '結果の判定
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then

                ' Ｏｋなら処理継続
                targetMfpResult = CMessageUtility.SetAbbrList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
            Else
                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                ' m_Fault is assigned before GetOpenApiError is called, and the method reports
                ' failure afterwards.
                Me.GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception inside the Try, including one thrown while parsing the reply, ends the
            ' method with False.
            Return False
        Finally

        End Try

    End Function
#End Region
#Region "GetGroupAbbr"

    ''' <summary>
    ''' スキャンFAXグループ短縮だけ取得（件数分）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Function GetGroupAbbr() As Boolean

        ' An unsupported group Abbr feature is reported as success without touching
        ' GroupAbbrCollection.
        If Me.isSupportGroupAbbr = False Then
            Return True
        End If

        Dim max As Integer
        Dim targetMfpResult As Integer
        Dim start As Integer
        Dim responseCount As Integer
        Dim sendXml As String
        Dim responseXml As String
        Dim GpAbbr As DataObjectV62.Device.Address.CGroupAbbr
        Dim baseNum As Integer

        start = 0
        ' The page size is 20 entries per request; each of the two send loops below runs at most 5
        ' pages, so at most 100 group entries per send group are requested.
        max = 20

        Try

            ' The collection is replaced before any request is sent, so earlier group data is
            ' discarded even if a later request fails.
            m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
            ' If GroupAbbrConfiguration.MaxValue does not parse as an integer, Integer.Parse
            ' throws, and the catch returns False with the collection already replaced but empty.
            m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New DataObjectV62.Device.Address.CGroupAbbrCollection

            ' グループ短縮Noをセット

            For baseNum = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue) Step 1

                ' One placeholder is created for each group number from 1 to MaxValue; with
                ' MaxValue 50, for example, GroupAbbrNo runs "1" to "50".
                GpAbbr = New DataObjectV62.Device.Address.CGroupAbbr

                ' Defaults are applied before the number is set, so SetDefault cannot overwrite
                ' GroupAbbrNo.
                GpAbbr.SetDefault(True)

                GpAbbr.GroupAbbrNo = baseNum.ToString()

                ' A copy of the placeholder is added, so the collection receives the object
                ' returned by Copy rather than GpAbbr itself.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(GpAbbr.Copy())
            Next

            ' Scan pages: offset 1 to 5 gives Start values 1, 21, 41, 61 and 81, each with Length
            ' 20.
            For offset As Integer = 1 To 5

                ' リクエストXML生成
                sendXml = _
                String.Format( _
                    "<AppReqGetGroupAbbr>" _
                        & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<GroupAbbrListCondition>" _
                            & "<SendGroup>{1}</SendGroup>" _
                            & "<SearchKey>None</SearchKey>" _
                            & "<WellUse>Off</WellUse>" _
                            & "<ObtainCondition>" _
                                & "<Type>OffsetList</Type>" _
                                & "<OffsetRange>" _
                                    & "<Start>{2}</Start>" _
                                    & "<Length>{3}</Length>" _
                                & "</OffsetRange>" _
                            & "</ObtainCondition>" _
                        & "</GroupAbbrListCondition>" _
                    & "</AppReqGetGroupAbbr>", _
                    m_AuthKey, _
                "Scan", _
                        (offset - 1) * max + 1, _
                    max _
                    )

                ' リクエスト送信XML作成
                myLogger.XmlLog("GetGroupAbbr_Scan_In", sendXml)

                ' The start and 1000 arguments stay the same on every page; paging is carried only
                ' by Start and Length in the XML.
                responseXml = m_Req.Request("AppReqGetGroupAbbr", start, 1000, sendXml)

                myLogger.XmlLog("GetGroupAbbr_Scan_Out", responseXml)
                ' m_Response is overwritten on every page, so after both loops it holds only the
                ' last reply received.
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    ' Ｏｋ処理継続
                    targetMfpResult = CMessageUtility.SetGroupAbbrList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

                    ' A page whose SetGroupAbbrList count is below 20 is treated as the last one.
                    ' A count of 7 on offset 2 stops after 27 entries, while full pages run until
                    ' offset 5.
                    If targetMfpResult < max Then
                        Exit For
                    End If

                Else
                    ' A rejected Scan page returns False at once, so no Fax request is sent.
                    Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    'エラー処理
                    Return False
                End If
            Next
            ' Fax pages repeat the same Start/Length paging into the same GroupAbbrCollection, so
            ' Scan and Fax results both pass through SetGroupAbbrList into one collection.
            For offset As Integer = 1 To 5

                ' リクエストXML生成
                sendXml = _
                String.Format( _
                    "<AppReqGetGroupAbbr>" _
                        & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<GroupAbbrListCondition>" _
                            & "<SendGroup>{1}</SendGroup>" _
                            & "<SearchKey>None</SearchKey>" _
                            & "<WellUse>Off</WellUse>" _
                            & "<ObtainCondition>" _
                                & "<Type>OffsetList</Type>" _
                                & "<OffsetRange>" _
                                    & "<Start>{2}</Start>" _
                                    & "<Length>{3}</Length>" _
                                & "</OffsetRange>" _
                            & "</ObtainCondition>" _
                        & "</GroupAbbrListCondition>" _
                    & "</AppReqGetGroupAbbr>", _
                    m_AuthKey, _
                            "Fax", _
                        (offset - 1) * max + 1, _
                    max _
                    )

                ' リクエスト送信XML作成
                myLogger.XmlLog("GetGroupAbbr_Fax_In", sendXml)

                responseXml = m_Req.Request("AppReqGetGroupAbbr", start, 1000, sendXml)

                myLogger.XmlLog("GetGroupAbbr_Fax_Out", responseXml)
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    ' Ｏｋ処理継続
                    targetMfpResult = CMessageUtility.SetGroupAbbrList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

                    ' The same short-page rule as the Scan loop applies; reaching offset 5 ends
                    ' the Fax loop even if the last page was full.
                    If targetMfpResult < max Then
                        Exit For
                    End If

                Else
                    'エラー処理
                    Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
            Next

            ' True is returned only after both send groups were paged without a rejected reply.
            Return True

        Catch ex As Exception
            Return False
        End Try


    End Function
#End Region
#Region "GetGroupAbbrForEntryConfirm"
    Public Function GetGroupAbbrForEntryConfirm() As Boolean

        ' An unsupported group Abbr feature counts as success, and no request is made.
        If Me.isSupportGroupAbbr = False Then
            Return True
        End If

        '内部変数
        Dim functionResult As Boolean

        'ローカル変数
        Dim targetMfpResult As Integer
        Dim start As Integer
        Dim responseCount As Integer
        Dim max As Integer
        Dim baseNum As Integer

        start = 0
        ' max is only the third argument to Request; the XML asks for a single entry.
        max = 1000

        baseNum = 1

        Try
            ' リクエストXML生成
            Dim sendXml As String

            ' Only the Scan send group is queried, with Start 1 and Length baseNum (1), so at most
            ' the first group entry is fetched.
            sendXml = _
            String.Format( _
                "<AppReqGetGroupAbbr>" _
                    & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<GroupAbbrListCondition>" _
                        & "<SendGroup>{1}</SendGroup>" _
                        & "<SearchKey>None</SearchKey>" _
                        & "<WellUse>Off</WellUse>" _
                        & "<ObtainCondition>" _
                            & "<Type>OffsetList</Type>" _
                            & "<OffsetRange>" _
                                & "<Start>{2}</Start>" _
                                & "<Length>{3}</Length>" _
                            & "</OffsetRange>" _
                        & "</ObtainCondition>" _
                    & "</GroupAbbrListCondition>" _
                & "</AppReqGetGroupAbbr>", _
                m_AuthKey, _
                "Scan", _
                1, _
                baseNum _
                )

            ' リクエスト送信XML作成
            myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", sendXml)
            Dim responseXml As String
            ' The same start 0 and max 1000 arguments as the other reads are passed to Request.
            responseXml = m_Req.Request("AppReqGetGroupAbbr", start, max, sendXml)
            myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", responseXml)
            m_Response = responseXml
            ' Unlike GetGroupAbbr, GroupAbbrCollection is not replaced first, so the parsed entry
            ' is merged into whatever the collection already holds.
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' Ｏｋなら処理継続
                targetMfpResult = CMessageUtility.SetGroupAbbrList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
            Else
                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                ' The fault is recorded before GetOpenApiError, matching the other read methods.
                Me.GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region
#Region "GetProgramKey"
    ''' <summary>
    ''' GetProgramKey
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Function GetProgramKey() As Boolean


        ' An unsupported program key feature is reported as success without changing
        ' ProgramKeyCollection.
        If Me.isSupportProgramKey() = False Then
            Return True
        End If

        Dim targetMfpResult As Integer
        Dim start As Integer
        Dim responseCount As Integer
        Dim max As Integer
        Dim sendXml As String
        Dim responseXml As String
        Dim baseNum As Integer
        Dim BackProgramKey As DataObjectV62.Device.Address.CProgramKey
        start = 0
        ' max is passed unchanged to every Request call below; the page size is responseCount.
        max = 1000

        Try
            ' リクエストXML生成

            m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
            ' The collection is rebuilt from scratch before any request, so earlier program keys
            ' are lost even if every request then fails.
            m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New DataObjectV62.Device.Address.CProgramKeyCollection
            ' responseCount is the page length: four pages give Start values 1, 101, 201 and 301,
            ' so at most 400 keys are requested.
            responseCount = 100

            ' プログラムキーNo
            'GetLEDMのDefaultValuesテーブル参照
            Try
                ' The placeholder count comes from ProgramKeyConfiguration.MaxValue.
                baseNum = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
            Catch ex As Exception
                ' Unlike GetGroupAbbr, a parse failure here does not fail the method: baseNum
                ' becomes 0, no placeholders are added, and the requests are still sent.
                baseNum = 0
            End Try


            ' With baseNum 0 the loop body never runs; with 30 it adds keys numbered "1" to "30"
            ' with default values.
            For ProgramKeyNo As Integer = 1 To baseNum Step 1

                BackProgramKey = New DataObjectV62.Device.Address.CProgramKey

                BackProgramKey.SetDefault(True)

                BackProgramKey.KeyNo = ProgramKeyNo.ToString()

                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(BackProgramKey.Copy())
            Next

            ' Paging stops early either on a short page or on a rejected reply, whichever comes
            ' first.
            For offset As Integer = 1 To 4
                ' リクエストXML生成
                sendXml = _
                String.Format( _
                    "<AppReqGetProgramKey>" _
                        & "<RequestItem>ProgramKey</RequestItem>" _
                        & "<OperatorInfo>" _
                           & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<ProgramKeyListCondition>" _
                          & "<ObtainCondition>" _
                            & "<Type>OffsetList</Type>" _
                            & "<OffsetRange>" _
                            & "<Start>{1}</Start>" _
                            & "<Length>{2}</Length>" _
                            & "</OffsetRange>" _
                          & "</ObtainCondition>" _
                          & "<SendGroup>{3}</SendGroup>" _
                          & "<BackUp>true</BackUp>" _
                          & "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                        & "</ProgramKeyListCondition>" _
                    & "</AppReqGetProgramKey>", _
                   m_AuthKey, _
                   (offset - 1) * responseCount + 1, _
                   responseCount, _
                   "Send" _
                 )

                ' リクエスト送信XML作成

                myLogger.XmlLog("GetProgramKey_Send_In", sendXml)
                ' The same start and max are passed on every page; only the XML Start value
                ' changes.
                responseXml = m_Req.Request("AppReqGetProgramKey", start, max, sendXml)
                myLogger.XmlLog("GetProgramKey_Send_Out", responseXml)

                m_Response = responseXml

                ' SetProgramKeyList also receives the device's IsCompactXps and Hdd.IsInstalled
                ' flags, so these must be loaded in DeviceDataB02 before this call or the property
                ' chain throws and the catch returns False.
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then

                    ' Ｏｋなら処理継続
                    targetMfpResult = CMessageUtility.SetProgramKeyList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                    ' Fewer than 100 parsed keys marks the last page; for example, 100 then 37
                    ' stops after the second request with 137 keys read.
                    If targetMfpResult < responseCount Then
                        Exit For
                    End If

                Else
                    Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    'エラー処理
                    Return False
                End If
            Next
            ' Reaching here means every page that was sent was acknowledged.
            Return True

        Catch ex As Exception
            Return False
        End Try


    End Function
#End Region
#Region "GetProgramKeyForEntryConfirm"
    Public Function GetProgramKeyForEntryConfirm() As Boolean

        '動作可能条件チェック
        If Not Me.isSupportProgramKey() Then
            ' Unsupported program keys count as success, so nothing is requested.
            Return True
        End If

        '内部変数
        Dim functionResult As Boolean

        'ローカル変数
        Dim targetMfpResult As Integer
        Dim start As Integer
        Dim responseCount As Integer
        Dim max As Integer
        Dim baseNum As Integer

        start = 0
        max = 1000

        baseNum = 1

        Try
            ' リクエストXML生成
            Dim sendXml As String
            ' This request uses SendGroup Scan with Start 1 and Length 1, whereas GetProgramKey
            ' pages the Send group.
            sendXml = _
            String.Format( _
                "<AppReqGetProgramKey>" _
                    & "<RequestItem>ProgramKey</RequestItem>" _
                    & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<ProgramKeyListCondition>" _
                      & "<ObtainCondition>" _
                        & "<Type>OffsetList</Type>" _
                        & "<OffsetRange>" _
                        & "<Start>{1}</Start>" _
                        & "<Length>{2}</Length>" _
                        & "</OffsetRange>" _
                      & "</ObtainCondition>" _
                      & "<SendGroup>Scan</SendGroup>" _
                      & "<BackUp>true</BackUp>" _
                      & "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                    & "</ProgramKeyListCondition>" _
                & "</AppReqGetProgramKey>", _
               m_AuthKey, _
               1, _
               baseNum _
             )
            ' リクエスト送信XML作成
            myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", sendXml)
            Dim responseXml As String
            ' Request receives start 0 and max 1000, as in the other reads.
            responseXml = m_Req.Request("AppReqGetProgramKey", start, max, sendXml)
            myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", responseXml)
            m_Response = responseXml
            ' ProgramKeyCollection is not rebuilt here, so the single parsed key is merged into
            ' the existing collection.
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' Ｏｋなら処理継続
                targetMfpResult = CMessageUtility.SetProgramKeyList(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
            Else
                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                ' GetOpenApiError runs after m_Fault is filled from the rejected reply.
                Me.GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region
#End Region
#Region "ユーザー認証 Authentication"
#Region "GetDevicePermanentSetting_Authentication"
    ''' <summary>
    ''' [COMMAND]:デバイス書き込みコマンド(ユーザー認証情報)をSDK送信する 
    ''' </summary>
    ''' <returns>SDKリクエスト結果</returns>
    ''' <remarks>
    ''' 機能コマンド：GetDevicePermanentSetting_Authentication       
    ''' </remarks>
    Public Function GetDevicePermanentSetting_Authentication() As Boolean

        ' The request carries only the authentication key and RequestItem Authentication; no
        ' LockKey is needed for this read.
        Dim sendXml As String = _
            String.Format( _
                "<AppReqGetDevicePermanentSetting>" _
                    & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<RequestItem>Authentication</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>", _
                m_AuthKey _
            )

        ' 開始位置
        Dim start As Integer = 0
        ' 最大件数
        Dim max As Integer = 0

        ' Response XML
        Dim responseXml As String

        ' リクエスト送信XML作成
        Try

            ' Request, reply and m_Response handling follow the same order as the address-book
            ' reads.
            myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", sendXml)
            responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", start, max, sendXml)
            myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", responseXml)
            m_Response = responseXml

            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' Success is logged as soon as the reply is acknowledged, before parsing, so the
                ' log can show success even when SetAuthentication then returns False.
                log("GetAuthPermanentSetting", True)
                ' The parsed settings are written into DeviceDataB02.Authentication.AuthSetting; a
                ' False result from the parser makes the whole method return False.
                If Not CMessageUtility.SetAuthentication(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then

                    Return False

                End If

            Else

                ' On a rejected reply the fault is stored, GetOpenApiError runs, and the failure
                ' is logged before returning False.
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                Me.GetOpenApiError()
                log("GetAuthPermanentSetting", False)
                Return False

            End If

            ' True means the reply was acknowledged and SetAuthentication accepted it.
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region
#Region "WriteDevicePermanentSetting_Authentication"
    ''' <summary>
    ''' [COMMAND]:デバイス書き込みコマンド(ユーザー認証情報)をSDK送信する 
    ''' </summary>
    ''' <returns>SDKリクエスト結果</returns>
    ''' <remarks>
    ''' 機能コマンド：DeviceWriteUserAuth       
    ''' </remarks>
    Public Function WriteDevicePermanentSetting_Authentication() As Boolean

        ' 最大件数
        Dim start As Integer = 0
        ' 最大件数
        Dim max As Integer = 0

        Try
            ' リクエストXML生成
            Dim upateAuthMessage As String
            ' The IP filter capability flag is read from DeviceData and decides how
            ' GetAuthSettingMessage builds the settings fragment.
            Dim isSupportAllowedIPFilter As Boolean = _
                m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
            ' The settings come from DeviceData, not DeviceDataB02, so what is written is the
            ' DeviceData copy rather than the model filled by
            ' GetDevicePermanentSetting_Authentication.
            upateAuthMessage = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace, isSupportAllowedIPFilter)
            Dim sendXml As String
            ' The fragment is inserted raw as {2} after LockKey, so it must already be well-formed
            ' XML in the message namespace.
            sendXml = _
            String.Format( _
                "<AppReqSetDevicePermanentSetting>" _
                    & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                     & "<RequestItem>Authentication</RequestItem>" _
                    & "{2}" _
                & "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                upateAuthMessage _
                )

            Dim svrSetting As DataObjectV62.Device.UserAuth.Parameter.CServerSetting
            svrSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting


            ' IndexOf returns -1 when the tag is absent, so the condition holds only when
            ' "<ReusableTime />" appears at position 2 or later; sendXml is then replaced by the
            ' result of delTag for "<ActiveDirectoryTicket>".
            If upateAuthMessage.IndexOf("<ReusableTime />") > 1 Then
                'イレギュラー
                sendXml = delTag(sendXml, "<ActiveDirectoryTicket>")
            End If
            svrSetting = Nothing
            myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", sendXml)
            ' リクエスト送信XML作成
            Dim responseXml As String
            ' start and max are both 0 for this write request.
            responseXml = m_Req.Request("AppReqSetDevicePermanentSetting", start, max, sendXml)
            myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", responseXml)
            m_Response = responseXml
            ' An acknowledged reply is logged as success and nothing is parsed from it.
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                ' The fault is recorded before GetOpenApiError runs and before failure is logged.
                Me.GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

#End Region
#End Region
#Region "機能User"

#Region "GetDevicePermanentSetting_AuthDevice"

    ''' <summary>
    ''' [COMMAND]:デバイス書き込みコマンド(ユーザー認証情報)をSDK送信する 
    ''' </summary>
    ''' <returns>SDKリクエスト結果</returns>
    ''' <remarks>
    ''' 機能コマンド：GetDevicePermanentSettingAuthDevice       
    ''' </remarks>
    Public Function GetDevicePermanentSetting_AuthDevice() As Boolean

        ' The request body is built before the mode check below, so it is discarded when that
        ' check returns early.
        Dim sendXml As String = _
            String.Format( _
                "<AppReqGetDevicePermanentSetting>" _
                    & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<RequestItem>AuthDevice</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>", _
                m_AuthKey _
            )


        Dim responseXml As String
        ' cardtype stays empty unless card support is reported, and it is passed unchanged to
        ' SetAuthDevice.
        Dim cardtype As String = ""
        ' 開始位置
        Dim start As Integer = 0
        ' 最大件数
        Dim max As Integer = 0
        '現在の設定がシンプルログインなら取得は行わない
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
            ' When SimpleAuthenticateMode equals EAuthModeSimple.UserAuth, no request is sent and
            ' the method reports success.
            Return True
        End If
        ' This check and getCardType run outside the Try, so an exception from them reaches the
        ' caller instead of becoming False.
        If Me.isSupportAuthDeviceCard() Then
            cardtype = getCardType()
        End If
        ' リクエスト送信XML作成
        Try

            myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", sendXml)
            ' Request receives start 0 and max 0, as in the other permanent-setting requests.
            responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", start, max, sendXml)
            myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", responseXml)
            m_Response = responseXml

            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                log("GetAuthDeviceSetting", True)
                ' The reply is parsed into DeviceDataB02's PermanentSetting.AuthDeviceSetting
                ' together with cardtype; a False parse result fails the method.
                If Not CMessageUtility.SetAuthDevice(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, cardtype) Then
                    Return False
                End If
            Else

                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)

                'エラー処理
                Me.GetOpenApiError()
                log("GetAuthDeviceSetting", False)
                ' A rejected reply still returns True after m_Fault and the failure log are
                ' recorded, so callers must inspect m_Fault to notice it.
                Return True
            End If

            Return True
        Catch ex As Exception
            Return False

        End Try
    End Function

#End Region


#Region "WriteDevicePermanentSetting_AuthDevice"
    ''' <summary>
    ''' [COMMAND]:デバイス書き込みコマンド(ユーザー認証情報)をSDK送信する 
    ''' </summary>
    ''' <returns>SDKリクエスト結果</returns>
    ''' <remarks>
    ''' 機能コマンド：WriteDevicePermanentSetting_AuthDevice        
    ''' </remarks>
    Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean

        ' 開始位置
        Dim start As Integer = 0
        ' 最大件数
        Dim max As Integer = 0

        Try
            ' When AuthDataType is None, nothing is written and the method reports success; this
            ' check is inside the Try, so a null in the chain yields False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return True
            End If
            ' リクエストXML生成
            Dim settingMessage As String
            ' The settings fragment is built from DeviceData's AuthDeviceSetting and inserted raw
            ' as {2} in the request.
            settingMessage = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_MessageNamespace)
            Dim sendXml As String
            sendXml = _
            String.Format( _
                "<AppReqSetDevicePermanentSetting>" _
                    & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                     & "<RequestItem>AuthDevice</RequestItem>" _
                    & "{2}" _
                & "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                settingMessage _
                )
            ' Logging happens before sending, so the request is recorded even if Request throws.
            myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", sendXml)
            ' リクエスト送信XML作成
            Dim responseXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", start, max, sendXml)
            myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", responseXml)
            m_Response = responseXml
            ' Success is logged only for an acknowledged reply; no data is read back from it.
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                log("WriteAuthDeviceSetting", True)
            Else
                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                Me.GetOpenApiError()
                log("WriteAuthDeviceSetting", False)
                ' This is an exact, case-sensitive comparison with the fault's ErrorDescription;
                ' only that rejection falls through to Return True, and any other rejection
                ' returns False.
                If "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                Else
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            ' Unlike the other methods, this catch also logs the failure before returning False.
            log("WriteAuthDeviceSetting", False)
            Return False
        End Try


    End Function

#End Region

#End Region
#Region "Copy"
    ''' <summary>
    ''' [COMMAND]:デバイス書き込みコマンド(ユーザー認証情報)をSDK送信する 
    ''' </summary>
    ''' <returns>SDKリクエスト結果</returns>
    ''' <remarks>
    ''' 機能コマンド：DeviceWriteUserAuth       
    ''' </remarks>
    Public Function WriteAuthentication() As Boolean

        ' 最大件数
        Dim start As Integer = 0
        ' 最大件数
        Dim max As Integer = 1000

        ' This overload writes the settings held in this instance's m_targetDevice.DeviceData.
        Try
            ' リクエストXML生成
            Dim setting As DataObjectV62.Device.UserAuth.CAuthSetting

            setting = m_targetDevice.DeviceData.Authentication.AuthSetting
            Dim upateAuthMessage As String
            Dim isSupportAllowedIPFilter As Boolean = _
                m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
            ' As in WriteDevicePermanentSetting_Authentication, the IP filter flag from DeviceData
            ' controls how the settings fragment is built.
            upateAuthMessage = CMessageUtility.GetAuthSettingMessage(setting, m_MessageNamespace, isSupportAllowedIPFilter)
            Dim sendXml As String
            ' RequestItem is placed before OperatorInfo here, unlike in
            ' WriteDevicePermanentSetting_Authentication, and the
            ' ReusableTime/ActiveDirectoryTicket adjustment is not applied.
            sendXml = _
            String.Format( _
                "<AppReqSetDevicePermanentSetting>" _
                    & "<RequestItem>Authentication</RequestItem>" _
                    & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "{2}" _
                & "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                upateAuthMessage _
                )
            myLogger.XmlLog("WriteAuthentication_In", sendXml)
            ' リクエスト送信XML作成
            Dim responseXml As String
            ' Here max is 1000, while WriteDevicePermanentSetting_Authentication passes 0 for the
            ' same request type.
            responseXml = m_Req.Request("AppReqSetDevicePermanentSetting", start, max, sendXml)
            myLogger.XmlLog("WriteAuthentication_Out", responseXml)
            m_Response = responseXml
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                ' The fault is stored before GetOpenApiError runs, and the failure is logged
                ' before returning False.
                Me.GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' This catch returns False without logging, unlike the overload below.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' [COMMAND]:デバイス書き込みコマンド(ユーザー認証情報)をSDK送信する 
    ''' </summary>
    ''' <returns>SDKリクエスト結果</returns>
    ''' <remarks>
    ''' 機能コマンド：DeviceWriteUserAuth       
    ''' </remarks>
    Public Function WriteAuthentication(ByVal _Device As DataObjectV62.CDevice, ByVal CanNoAuthPrintFilter As Boolean) As Boolean

        ' 最大件数
        Dim start As Integer = 0
        ' 最大件数
        Dim max As Integer = 1000

        Try
            ' リクエストXML生成
            Dim setting As DataObjectV62.Device.UserAuth.CAuthSetting
            ' The settings come from the _Device argument rather than m_targetDevice, so a
            ' different device model can be written through this instance.
            setting = _Device.DeviceData.Authentication.AuthSetting
            Dim upateAuthMessage As String
            ' The caller's CanNoAuthPrintFilter value takes the place of the IP filter capability
            ' flag read from DeviceData in the parameterless overload.
            upateAuthMessage = CMessageUtility.GetAuthSettingMessage(setting, m_MessageNamespace, CanNoAuthPrintFilter)
            ' The authentication and lock keys are still this instance's m_AuthKey and m_LockKey,
            ' whatever device is passed in.
            Dim sendXml As String = _
                String.Format( _
                    "<AppReqSetDevicePermanentSetting>" _
                        & "<RequestItem>Authentication</RequestItem>" _
                        & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<LockKey>{1}</LockKey>" _
                        & "{2}" _
                    & "</AppReqSetDevicePermanentSetting>", _
                    m_AuthKey, _
                    m_LockKey, _
                    upateAuthMessage _
                )
            myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", sendXml)
            ' リクエスト送信XML作成
            Dim responseXml As String
            ' The request goes through this instance's m_Req, with the same start 0 and max 1000
            ' as the parameterless overload.
            responseXml = m_Req.Request("AppReqSetDevicePermanentSetting", start, max, sendXml)
            myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", responseXml)
            m_Response = responseXml
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                ' Ｎｇならエラー処理
                Me.m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                Me.GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception, including a null in the _Device property chain, is logged as a failed
            ' SetAuthPermanentSetting before returning False.
            log("SetAuthPermanentSetting", False)
            Return False
        End Try

    End Function

#End Region
#End Region
End Class

End Namespace
