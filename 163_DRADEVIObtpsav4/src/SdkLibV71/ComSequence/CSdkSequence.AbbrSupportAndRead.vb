' Partial CSdkSequence members that push device settings out and pull address-book, program-key
' and authentication data in, all over one XML request/response pattern. Each request is built
' with String.Format around m_AuthKey (and usually m_LockKey), sent through m_Req.Request, logged
' before and after with myLogger.XmlLog, and its reply kept in m_Response. A reply that fails
' CMessageUtility.IsAck sets m_Fault, calls GetOpenApiError and makes the method return False.
' Write methods send data from DeviceData; the TSI and ProgramPageName writers send only entries
' that differ, index by index, from DeviceDataB02, while the Get methods merge replies into
' DeviceDataB02. The isSupport* predicates read m_SupportApiList, m_OapVersion or DeviceDataB02
' flags, so GetAbbr depends on AbbrConfiguration already being in DeviceDataB02, which
' GetAbbrConfiguration passes to SetAddressConfiguration.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.Util
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger.CLoggerUtility
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Command

Imports System.Security.Cryptography

Namespace SdkLibV71.ComSequence
    '------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 各シーケンスの基底クラス
    ''' </summary>
    ''' <remarks></remarks>
    '------------------------------------------------------------------------------------------------------------
    Partial Public MustInherit Class CSdkSequence


        '------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' WeeklyTimer設定情報をDeviceAdminSettingオブジェクトにセットする
        ''' </summary>
        ''' <remarks>Devideオブジェクトに保持しているWeeklyTimer設定情報を GW/MFDと同期を行います。</remarks>
        '------------------------------------------------------------------------------------------------------------
        Public Function WriteWeeklyTimerSetting() As Boolean

            Dim retStr As String
            Dim setXml As String

            ' resultOfRequest and nWaitTime are the second and third arguments of the Request
            ' call; in this method both are 0.
            Dim resultOfRequest As Integer = 0
            Dim nWaitTime As Integer = 0

            ' A Nothing WeeklyTimer means there is nothing to sync, so the method reports success
            ' without sending any request.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then

                Return True
            End If

            Try

                ' The weekly-timer XML fragment is built from the DeviceData copy and later
                ' dropped in unchanged as placeholder {2}, after the AuthKey and LockKey elements.
                Dim weeklytimerMsg As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace, m_targetDevice)
                setXml = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                       "<RequestItem>WeeklyTimer</RequestItem>" & _
                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                       "<LockKey>{1}</LockKey>" & _
                                       "{2}" & _
                                       "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, weeklytimerMsg)

                myLogger.XmlLog("WriteWeeklyTimerSetting_In", setXml)
                ' The whole weekly timer goes in one AppReqSetDevicePermanentSetting call, unlike
                ' TSI, which is sent one list entry at a time.
                retStr = m_Req.Request("AppReqSetDevicePermanentSetting", resultOfRequest, nWaitTime, setXml)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", retStr)
                ' m_Response keeps the raw reply whether or not it is an ack, so callers can read
                ' the device's last answer after a False result.
                m_Response = retStr
                If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    ' The fault parsed from the reply is stored before GetOpenApiError is called,
                    ' so GetOpenApiError sees this request's fault.
                    m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' On an exception m_Fault is not updated and GetOpenApiError is not called; only
                ' the log entry and the False result record the failure.
                log("WriteWeeklyTimerSetting", False)
                Return False
            End Try
            Return True
        End Function


        '------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' TSI設定情報をDeviceAdminSettingオブジェクトにセットする
        ''' </summary>
        ''' <remarks>Devideオブジェクトに保持しているTSI設定情報を GW/MFDと同期を行います。</remarks>
        '------------------------------------------------------------------------------------------------------------
        Public Function WriteTsiSetting() As Boolean

            Dim retStr As String
            Dim setXml As String
            Dim ngIndex As Integer

            Dim resultOfRequest As Integer = 0
            Dim nWaitTime As Integer = 0

            ' シーケンスC：2/4版 013/014/015/016
            If CDevice.IsSparrow_1_2_SFP_Device(m_targetDevice.SysObjectId) Then
                ' For devices matched by CDevice.IsSparrow_1_2_SFP_Device, TSI writing is skipped
                ' and counted as success before the Tsi data is even examined.
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then

                ' A Nothing Tsi object means there is nothing to write, and this also counts as
                ' success.
                Return True
            End If


            ' チェック：SkipしてOK-True
            Dim strTargetMsg = CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' The progress suffix is the list size. With 3 entries the first changed entry raises
            ' a status of the resource message followed by "1/3".
            Dim strTargetMsgTotal = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count  ' Sparrow Counter(TSI Index)

            Try
                ' TSI differential check write by Index ----------------------------------------
                For ngIndex = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(ngIndex).Equals( _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(ngIndex)) Then
                        '' NowExcutingStatusEvent発生
                        RaiseEvent NowExcutingStatus(strTargetMsg & CStr(ngIndex + 1) & strTargetMsgTotal)

                        ' WriteTsi
                        Dim tsiMsg As String = CMessageUtility.GetTsiSettingMessage( _
                         m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(ngIndex), m_MessageNamespace)
                        ' The request uses RequestItem Tsi and wraps a single entry's fragment, so
                        ' one request goes out per changed index.
                        setXml = String.Format("<AppReqSetDevicePermanentSetting>" & _
                             "<RequestItem>Tsi</RequestItem>" & _
                             "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                             "<LockKey>{1}</LockKey>" & _
                             "{2}" & _
                             "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, tsiMsg)

                        myLogger.XmlLog("WriteTsiSetting_In", setXml)
                        retStr = m_Req.Request("AppReqSetDevicePermanentSetting", resultOfRequest, nWaitTime, setXml)
                        myLogger.XmlLog("WriteTsiSetting_Out", retStr)
                        m_Response = retStr
                        '> Proc.Result check (Write TSI)
                        If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                            GetOpenApiError()   ' 応答情報をFault保持
                            log("WriteTsiSetting", False)
                            ' The first rejected entry ends the method. Entries already written
                            ' stay written, and later indexes are not tried.
                            Return False
                        End If
                    End If
                Next ngIndex

                ' TSI differential check write by Index ----------------------------------------
                strTargetMsgTotal = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count
                For ngIndex = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(ngIndex).Equals( _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(ngIndex)) Then
                        '' NowExcutingStatusEvent発生
                        RaiseEvent NowExcutingStatus(strTargetMsg & CStr(ngIndex + 1) & strTargetMsgTotal)

                        ' WriteTsi
                        Dim tsi2Msg As String = CMessageUtility.GetTsi2SettingMessage( _
                         m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(ngIndex), m_MessageNamespace)
                        ' This uses the same RequestItem Tsi as the first loop, but the fragment
                        ' comes from GetTsi2SettingMessage for the TsiConfiguration2 entry.
                        setXml = String.Format("<AppReqSetDevicePermanentSetting>" & _
                             "<RequestItem>Tsi</RequestItem>" & _
                             "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                             "<LockKey>{1}</LockKey>" & _
                             "{2}" & _
                             "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, tsi2Msg)

                        myLogger.XmlLog("WriteTsiSetting_In", setXml)
                        retStr = m_Req.Request("AppReqSetDevicePermanentSetting", resultOfRequest, nWaitTime, setXml)
                        myLogger.XmlLog("WriteTsiSetting_Out", retStr)
                        m_Response = retStr
                        '> Proc.Result check (Write TSI)
                        If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                            GetOpenApiError()   ' 応答情報をFault保持
                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If
                Next ngIndex

            Catch ex As Exception
                ' Any exception in either loop is logged as a failure and returns False. Writes
                ' sent before the exception are not undone.
                log("WriteTsiSetting", False)
                Return False
            End Try
            Return True
        End Function


        '------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' WorkingDaySetting設定情報をDeviceAdminSettingオブジェクトにセットする
        ''' </summary>
        ''' <remarks>Devideオブジェクトに保持しているWorkingDaySetting設定情報を GW/MFDと同期を行います。</remarks>
        '------------------------------------------------------------------------------------------------------------
        Public Function WriteWorkingDaySetting() As Boolean

            Dim retStr As String
            Dim setXml As String
            Dim resultOfRequest As Integer = 0
            Dim nWaitTime As Integer = 0
            Dim workingSetting As bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWorkingDaySetting

            ' There is no Try block in this method, so an exception while reading the settings or
            ' sending a request goes to the caller instead of becoming False.
            workingSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim workingDaySettingMsg As String
            ' The start and end year/month returned by the list bound every request. One request
            ' is sent per month in that range, inclusive at both ends.
            Dim iStartYear As Integer = workingSetting.WorkingDaySettingList.GetStartYear
            Dim iEndYear As Integer
            Dim iStartMonth As Integer = workingSetting.WorkingDaySettingList.GetStartMonth
            iEndYear = workingSetting.WorkingDaySettingList.GetEndYear
            Dim iEndMonth As Integer = workingSetting.WorkingDaySettingList.GetEndMonth
            For iYear As Integer = iStartYear To iEndYear
                ' The first year starts at iStartMonth and the last year stops at iEndMonth; years
                ' in between run 1 to 12. From year Y month 11 to year Y+1 month 2, this sends
                ' Y/11, Y/12, Y+1/1 and Y+1/2. If the end comes before the start, no request is
                ' sent and the method returns True.
                For iMonth As Integer = If(iYear = iStartYear, iStartMonth, 1) To If(iYear = iEndYear, iEndMonth, 12)
                    '>SetAgain ------------------------------------------------------------------------------------------
                    workingDaySettingMsg = CMessageUtility.GetWorkingDaySettingListMessage( _
                               m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(iYear, iMonth), m_MessageNamespace)
                    ' Year and Month are written as plain integers, with the month fragment after
                    ' them.
                    setXml = String.Format("<AppReqSetWorkingDaySetting>" & _
                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                       "<LockKey>{1}</LockKey>" & _
                       "<Year>{2}</Year>" & _
                       "<Month>{3}</Month>" & _
                       "{4}" & _
                       "</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, iYear, iMonth, workingDaySettingMsg)
                    myLogger.XmlLog("WriteWorkingDaySetting_In", setXml)
                    retStr = m_Req.Request("AppReqSetWorkingDaySetting", resultOfRequest, nWaitTime, setXml)
                    myLogger.XmlLog("WriteWorkingDaySetting_Out", retStr)
                    m_Response = retStr
                    If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                        log("WriteWorkingDaySetting", True)
                    Else
                        m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteWorkingDaySetting", False)
                        ' The first rejected month stops the loops. Earlier months stay written,
                        ' and later months are not sent.
                        Return False
                    End If
                    '<SetAgain>------------------------------------------------------------------------------------------
                Next iMonth
            Next iYear
            Return True
        End Function


        ''' <summary>
        ''' 上書き確認を行なうProgramPageNameの差分登録を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteProgramPageName(ByRef bActiveJobChk As Boolean) As Boolean

            ' ******** 実行可否チェック ********
            If Not m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                ' ProgramPageName設定に対応していない場合、成功を返す
                Return True
            End If
            ' An API list without AppReqSetProgramPageName is treated as success before the
            ' ProgramPageName data is read at all.
            Dim retStr As String
            Dim setXml As String
            Dim ngIndex As Integer = 0
            Dim resultOfRequest As Integer = 0
            Dim nWaitTime As Integer = 0

            ' A Nothing list means there is nothing to write, and this counts as success.
            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Dim strTargetMsg = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' The total is the DeviceData list size, and the status messages show it as
            ' "index/total" starting from 1.
            Dim strTargetMsgTotal = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count

            Try
                ' ProgramPageNameInf differential check write by Index ----------------------------------------
                For ngIndex = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' As with TSI, an entry is sent only when it differs by Equals from the
                    ' DeviceDataB02 entry at the same index.
                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(ngIndex).Equals( _
                       m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(ngIndex)) Then
                        '' NowExcutingStatusEvent発生
                        RaiseEvent NowExcutingStatus(strTargetMsg & CStr(ngIndex + 1) & strTargetMsgTotal)

                        ' WriteProgramPageName
                        With m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(ngIndex)
                            ' bActiveJobChk selects the request form. When True, the request
                            ' carries ActiveJobCheck true and no LockKey. When False, it carries
                            ' m_LockKey instead. The ByRef flag is only read here.
                            If bActiveJobChk = True Then
                                'ActiveJobCheck追加
                                setXml = String.Format("<AppReqSetProgramPageName>" & _
                                                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                        "<Index>{1}</Index>" & _
                                                        "<Name>{2}</Name>" & _
                                                        "<ActiveJobCheck>{3}</ActiveJobCheck>" & _
                                                        "</AppReqSetProgramPageName>", m_AuthKey, .Index, CMessageUtility.ToSafeHtml(.Name), "true")
                            Else
                                ' Only Name is passed through CMessageUtility.ToSafeHtml. Index
                                ' and m_LockKey go into the XML as they are.
                                setXml = String.Format("<AppReqSetProgramPageName>" & _
                                                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                        "<Index>{1}</Index>" & _
                                                        "<Name>{2}</Name>" & _
                                                        "<LockKey>{3}</LockKey>" & _
                                                        "</AppReqSetProgramPageName>", m_AuthKey, .Index, CMessageUtility.ToSafeHtml(.Name), m_LockKey)
                            End If

                            myLogger.XmlLog("WriteProgramPageName_In", setXml)
                            retStr = m_Req.Request("AppReqSetProgramPageName", resultOfRequest, nWaitTime, setXml)
                            myLogger.XmlLog("WriteProgramPageName_Out", retStr)
                            m_Response = retStr

                            '> Proc.Result check (Write ProgramPageNameInf)
                            If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                                log("WriteProgramPageName", True)
                            Else
                                m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                                GetOpenApiError()   ' 応答情報をFault保持
                                log("WriteProgramPageName", False)
                                ' The first rejected entry returns False. Page names already
                                ' written stay on the device.
                                Return False
                            End If
                        End With
                    End If     '(D) チェック:SkipしてOK
                Next ngIndex
            Catch ex As Exception
                log("WriteProgramPageName", False)
                Return False
            End Try
            Return True
        End Function

        '>>> SelfCert追加
        ''' <summary>
        ''' 認証機能情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthCapability() As Boolean
            ' This request carries no AuthKey; the payload is only the empty
            ' AppReqGetAuthCapability element.
            Dim retStr As String
            Dim sendXml As String = "<AppReqGetAuthCapability />"

            Dim resultOfRequest As Integer = 0
            Dim nWaitTime As Integer = 0

            Try
                myLogger.XmlLog("GetAuthCapability_In", sendXml)
                ' Get methods use the same Request, log and m_Response pattern as the writers, but
                ' they do not call log() on success or failure.
                retStr = m_Req.Request("AppReqGetAuthCapability", resultOfRequest, nWaitTime, sendXml)
                myLogger.XmlLog("GetAuthCapability_Out", retStr)
                m_Response = retStr

                If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                    '既存情報と新規取得情報マージ
                    If Not CMessageUtility.SetAuthCapability(retStr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        Return False
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                    GetOpenApiError()       ' 応答情報をFault保持
                    Return False
                End If
            Catch ex As Exception
                ' An exception returns False without touching m_Fault, so any m_Fault seen after
                ' this comes from an earlier request.
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' アドレス帳情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrConfiguration() As Boolean

            Dim retStr As String
            Dim sendXml As String = String.Format("<AppReqGetAbbrConfiguration>" & _
                                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                  "</AppReqGetAbbrConfiguration>", m_AuthKey)

            Dim resultOfRequest As Integer = 0
            Dim nWaitTime As Integer = 0

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", sendXml)
                retStr = m_Req.Request("AppReqGetAbbrConfiguration", resultOfRequest, nWaitTime, sendXml)
                myLogger.XmlLog("GetAbbrConfiguration_Out", retStr)
                m_Response = retStr

                If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                    '既存情報と新規取得情報マージ
                    If Not CMessageUtility.SetAddressConfiguration(retStr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address, m_targetDevice.IsVLANEnable) Then
                        ' A failed merge returns False even though the device acked the request,
                        ' and m_Fault is left unchanged.
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                    GetOpenApiError()   ' 応答情報をFault保持
                    Return False
                End If


            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 端末がAbbrをサポートしているかチェック。
        ''' </summary>
        ''' <returns>True(サポート)/False(未サポート)</returns>
        ''' <remarks></remarks>
        Protected Function isSupportAbbr() As Boolean

            ' ******** 取得結果をチェック(AbbrConfiguration/Support) ********
            Try
                ' Support is converted with Convert.ToBoolean. Any exception on the way, such as a
                ' value that cannot be converted, counts as not supported.
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try

        End Function

        Protected Function isSupportPhotoData() As Boolean

            ' ******** 操作可否チェック ********
            If m_SupportApiList Is Nothing Then
                ' A Nothing API list counts as unsupported instead of raising an exception. The
                ' other API-list predicates below follow the same pattern.
                Return False
            ElseIf Not (m_SupportApiList.Contains("AppReqSetPhotoData")) Then
                Return False
            End If

            Return True
        End Function

        Protected Function isSupportGetSmime() As Boolean

            ' ******** 操作可否チェック ********
            If m_SupportApiList Is Nothing Then
                Return False
            ElseIf Not (m_SupportApiList.Contains("AppReqGetSMime")) Then
                Return False
            End If

            Return True
        End Function

        Protected Function isSupportGetSmimeForProramKey() As Boolean
            ' Both conditions must hold: the API list must contain AppReqGetSMime, and the version
            ' check below must pass.
            If Not isSupportGetSmime() Then
                Return False
            Else
                ' The version is combined as Major*100+Minor. For example, 3.2 gives 302 and
                ' passes, 3.1 gives 301 and fails, and 4.0 gives 400 and passes.
                If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Protected Function isSupportSetSmime() As Boolean

            ' ******** 操作可否チェック ********
            If m_SupportApiList Is Nothing Then
                Return False
            ElseIf Not (m_SupportApiList.Contains("AppReqSetSMime")) Then
                Return False
            End If

            Return True
        End Function

        Protected Function isSupportSetSmimeForProramKey() As Boolean
            If Not isSupportSetSmime() Then
                Return False
            Else
                ' This uses the same threshold as the get check, Major*100+Minor at least 302,
                ' applied after AppReqSetSMime is found.
                If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        Protected Function isSupportDeleteSmime() As Boolean

            ' ******** 操作可否チェック ********
            If m_SupportApiList Is Nothing Then
                Return False
            ElseIf Not (m_SupportApiList.Contains("AppReqDeleteSMime")) Then
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' 端末がBoxをサポートしているかチェック。
        ''' </summary>
        ''' <returns>True(サポート)/False(未サポート)</returns>
        ''' <remarks></remarks>
        Protected Function isSupportBox() As Boolean
            ' Box support comes only from the HDD-installed flag in DeviceDataB02, so device
            ' detail info must already be loaded.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        ''' <summary>
        ''' 端末がiFAXをサポートしているかチェック。
        ''' </summary>
        ''' <returns>True(サポート)/False(未サポート)</returns>
        ''' <remarks></remarks>
        Protected Function isSupportInternetFax() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        Protected Function IsSupportReferLicence() As Boolean

            ' Only the major version matters here: any 3.x or later returns True, and 2.x returns
            ' False.
            If m_OapVersion.Major >= 3 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' アドレス帳の送信方法が端末でサポートされているか。
        ''' </summary>
        ''' <param name="abbr"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportedSendMode(ByVal abbr As DataObjectV71.Device.Address.CAbbr) As Boolean

            ' The send mode string decides support. Modes not listed here fall through to False.
            Select Case abbr.SendConfiguration.AddressInfo.SendMode

                Case "Email"
                    ' Email, Ftp and Smb need no device capability flag and are always accepted.
                    Return True

                Case "Ftp"
                    Return True

                Case "Smb"
                    Return True

                Case "Fax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        Return True
                    Else
                        Return False

                    End If

                Case "Ifax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                        Return True
                    Else
                        Return False
                    End If

                Case "SipFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        Return True
                    Else
                        Return False
                    End If

                Case "IPAddressFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax Then
                        Return True
                    Else
                        Return False
                    End If

                ' All three box modes depend on the same HDD-installed flag that isSupportBox
                ' reads.
                Case "Box", "BoxBody", "BoxFiery"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    Else
                        Return False
                    End If

            End Select

            ' Any send mode not matched by a Case, including an empty one, is reported as
            ' unsupported.
            Return False
        End Function

        ''' <summary>
        ''' 端末がGroupAbbrをサポートしているかチェック。
        ''' </summary>
        ''' <returns>True(サポート)/False(未サポート)</returns>
        ''' <remarks></remarks>
        Protected Function isSupportGroupAbbr() As Boolean

            ' ******** 取得結果をチェック(GroupAbbrConfiguration/Support) ********
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)

        End Function

        ''' <summary>
        ''' 端末がProgramKeyをサポートしているかチェック。
        ''' </summary>
        ''' <returns>True(サポート)/False(未サポート)</returns>
        ''' <remarks></remarks>
        Protected Function isSupportProgramKey() As Boolean
            ' Unlike isSupportAbbr, there is no Try here, so a conversion error or a missing
            ' ProgramKeyConfiguration goes to the caller.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

        ''' <summary>
        ''' 該当のMacアドレスが取得されたCA証明書から取得したかをチェック
        ''' </summary>
        ''' <returns>False:該当なし/True：該当あり</returns>
        ''' <remarks></remarks>
        Protected Function isMactAddress() As Boolean
            ' Starts as False, so an empty certificate list returns False.
            Dim bFlg As Boolean = False
            For iCount As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                ' Each certificate's SubjectEmailAddress is compared by Equals with the admin
                ' address. The first match ends the loop with True.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Item(iCount).SubjectEmailAddress.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin.Address) Then
                    bFlg = True
                    Exit For
                End If
            Next
            Return bFlg
        End Function

        ''' <summary>
        ''' プロダクトキー情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>なし</remarks>
        Public Function GetProgramKeyConfiguration() As Boolean

            Dim retStr As String
            Dim sendXml As String = String.Format("<AppReqGetProgramKeyConfiguration>" & _
                                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                  "</AppReqGetProgramKeyConfiguration>", m_AuthKey)

            Dim resultOfRequest As Integer = 0
            Dim nWaitTime As Integer = 0

            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", sendXml)
                retStr = m_Req.Request("AppReqGetProgramKeyConfiguration", resultOfRequest, nWaitTime, sendXml)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", retStr)
                m_Response = retStr

                If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                    '既存情報と新規取得情報マージ
                    If Not CMessageUtility.SetAddressConfiguration(retStr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address, m_targetDevice.IsVLANEnable) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                    GetOpenApiError()   ' 応答情報をFault保持
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True

        End Function

        ''' <summary>
        ''' Abbr設定情報を取得し、DeviceAdminSettingオブジェクトにセットする
        ''' </summary>
        ''' <remarks>なし</remarks>
        Public Function GetAbbr() As Boolean
            '' Abbrをサポートしていない場合、取得をスキップ
            If Not isSupportAbbr() Then

                ' On a device without address-book support, fetching is skipped and counted as
                ' success, leaving AbbrCollection as it was.
                Return True
            End If

            Dim setXml As String
            Dim retStr As String
            Dim searchKey As String = "None"
            Dim wellUse As String = "false"     ' 有効性を考慮しない
            Dim resultOfRequest As Integer = 0
            ' This method passes a wait value of 1000 to Request, while every other method here
            ' passes 0. Each page asks for 100 entries.
            Dim nWaitTime As Integer = 1000
            Dim maxGetCount As Integer = 100    ' 100件ごとに取得

            Try
                ' The collection is replaced with a new one, so entries from an earlier GetAbbr
                ' run never mix with this run.
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New Device.Address.CAbbrCollection

                ' 装置の"アドレス帳設定上限"を取得し、その件数の初期状態Abbrオブジェクトを登録する
                Dim maxValue As Integer = Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)

                Dim abbr As Device.Address.CAbbr
                ' One default entry is added per slot, numbered from 1. For example, MaxValue
                ' "500" gives AbbrNo "1" to "500". If MaxValue is not a valid integer,
                ' Integer.Parse throws and the Catch returns False.
                For abbrIndex As Integer = 1 To maxValue  ' +1 ここだけは実Indexを使用
                    abbr = New Device.Address.CAbbr
                    abbr.SetDefault(True)
                    abbr.AbbrNo = abbrIndex.ToString
                    ' A copy of each freshly defaulted object is added to the collection.
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abbr.Copy())
                Next abbrIndex

                '----------------------------------------------------------------------------------------------------
                For getCount As Integer = 1 To 20
                    ' Each page starts at (getCount-1)*100+1: 1, 101, 201 and so on, up to 1901 on
                    ' page 20. Paging is capped at 20 pages, so at most 2000 entries are
                    ' requested.
                    setXml = String.Format("<AppReqGetAbbr>" & _
                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                       "<AbbrListCondition>" & _
                       "<SearchKey>{1}</SearchKey>" & _
                       "<WellUse>{2}</WellUse>" & _
                       "<ObtainCondition>" & _
                       "<Type>OffsetList</Type>" & _
                       "<OffsetRange>" & _
                       "<Start>{3}</Start>" & _
                       "<Length>{4}</Length>" & _
                       "</OffsetRange>" & _
                       "</ObtainCondition>" & _
                       "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                       "</AbbrListCondition>" & _
                       "</AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, ((getCount - 1) * maxGetCount) + 1, maxGetCount)
                    myLogger.XmlLog("GetAbbr_In", setXml)
                    retStr = m_Req.Request("AppReqGetAbbr", resultOfRequest, nWaitTime, setXml)
                    myLogger.XmlLog("GetAbbr_Out", retStr)
                    m_Response = retStr

                    If CMessageUtility.IsAck(retStr, m_MessageNamespace) Then
                        ' SetAbbrList merges the page into the pre-filled collection and returns a
                        ' count, which is compared with the page size to decide whether to keep
                        ' paging.
                        Dim count As Integer = CMessageUtility.SetAbbrList(retStr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        ' A short page ends the paging. For example, 150 entries give 100 on page
                        ' 1 and 50 on page 2, then stop. If the last page is exactly full, one
                        ' more request is sent.
                        If count < maxGetCount Then
                            Exit For       ' Abbr件数 < MaxGetCountの場合、以降のデータは存在しないため終了
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(retStr, m_MessageNamespace)
                        GetOpenApiError()   ' 応答情報をFault保持
                        ' A rejected page returns False and leaves the collection holding defaults
                        ' plus whatever earlier pages merged in.
                        Return False
                    End If
                Next getCount
                '----------------------------------------------------------------------------------------------------
                ' AddressListにBox名称をセット
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    ' Box names are merged into the entries only when DeviceDataB02 already holds
                    ' a user box list; otherwise this step is skipped.
                    CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True
            Catch ex As Exception
                ' Any exception, including a failed MaxValue parse, returns False without setting
                ' m_Fault.
                Return False
            End Try

        End Function
    End Class

End Namespace
