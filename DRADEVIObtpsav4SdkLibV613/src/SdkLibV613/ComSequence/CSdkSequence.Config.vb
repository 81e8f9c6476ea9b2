' Reads device state over the AppRequest channel: part status, consumables, box configuration,
' counters, audit log status and program page names. Each answer is stored in the matching branch
' of m_targetDevice. Every query builds an XML body around m_AuthKey, logs it, sends it with
' m_Req.Request, logs the reply and keeps it in m_Response. CMessageUtility.IsAck then decides
' whether the reply is parsed into the device object or the fault is recorded through m_Fault,
' GetOpenApiError, log and LastError. m_AuthKey, m_MessageNamespace and m_targetDevice must be set
' before any query is called. Helpers at the end remove an element from an XML string and classify
' the simple authentication mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "メンバー変数"

#End Region 'メンバー変数

#Region "■一覧取得■"


        ''' <summary>
        ''' Requests only output tray status and lets CMessageUtility fill OutputTrayStatusList in
        ''' place from the ACK reply. It returns True only when the device acknowledges and parsing
        ''' succeeds. The part-status methods after it share this body and differ only in
        ''' RequestItem, log tags and target.
        ''' </summary>
        Public Function GetDevicePartsStatus_OutputTray() As Boolean

            ' m_AuthKey goes in at {0}, and RequestItem chooses the part group to report. The key
            ' is inserted as plain text, so any XML characters in it are not escaped.
            Dim xmlBody As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>OutputTray</RequestItem>" + _
            "</AppReqGetDevicePartsStatus>", m_AuthKey)
            ' Both values are passed to m_Req.Request as they are. Every query here uses retry 0,
            ' and only GetProgramPageName uses a timeout other than 0.
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", xmlBody)
                ' The request name given first is the same as the root element of the body.
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", res)
                ' The raw reply is stored for both ACK and NACK so callers can inspect it. If
                ' Request throws, this line never runs and m_Response still holds the previous
                ' reply.
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' A parse failure returns False without a log entry and without setting
                    ' LastError, so LastError may still reflect an earlier call.
                    If Not CMessageUtility.SetDevicePartsStatus_OutputTray(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                        Return False
                    End If
                Else
                    ' m_Fault is filled before GetOpenApiError runs. GetOpenApiError has no
                    ' parameters, so any fault detail it uses can only come from instance state
                    ' like this.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' Every part-status query uses GET_OPTION, so LastError does not show which
                    ' part group was refused.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                ' Success is not logged in the part-status queries; only failures reach log.
                Return True
            Catch ex As Exception
                ' Any exception from logging, sending or parsing is caught here. m_Fault and
                ' LastError are not updated, so the caller sees only False.
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow with RequestItem Toner. The parsed reply fills TonerStatusList.
        ''' </summary>
        Public Function GetDevicePartsStatus_Toner() As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>Toner</RequestItem>" + _
            "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Toner(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow with RequestItem Adf. The reply goes into the single DevicePartStatus.Adf
        ''' object instead of a list.
        ''' </summary>
        Public Function GetDevicePartsStatus_Adf() As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>Adf</RequestItem>" + _
            "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetDevicePartsStatus_Adf_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Adf(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow with RequestItem Platen. The reply is parsed into DevicePartStatus.Platen.
        ''' </summary>
        Public Function GetDevicePartsStatus_Platen() As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>Platen</RequestItem>" + _
            "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Platen(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow with RequestItem Hdd. The reply is parsed into DevicePartStatus.Hdd.
        ''' </summary>
        Public Function GetDevicePartsStatus_Hdd() As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>Hdd</RequestItem>" + _
            "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Hdd(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow with RequestItem KeyDevice. The reply is parsed into
        ''' DevicePartStatus.KeyDevice.
        ''' </summary>
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>KeyDevice</RequestItem>" + _
            "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_KeyDevice(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow with RequestItem Rds. The reply is parsed into DevicePartStatus.Rds.
        ''' </summary>
        Public Function GetDevicePartsStatus_Rds() As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>Rds</RequestItem>" + _
            "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Rds(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Sends AppReqGetDeviceInfoDetail, not the parts request, with RequestItem Consumable and
        ''' added BackUp and BackUpPassword elements. It logs both success and failure, unlike the
        ''' part-status queries.
        ''' </summary>
        Public Function GetConsumableList() As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetDeviceInfoDetail>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>Consumable</RequestItem>" + _
            "<BackUp>true</BackUp>" + _
            "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetConsumableList_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", retry, timeout, xmlBody)
                myLogger.XmlLog("GetConsumableList_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' Consumable entries go into AdminDeviceInfo.ConsumableList. If parsing fails,
                    ' False is returned before the success log.
                    If Not CMessageUtility.SetConsumableList(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                        Return False
                    End If
                    log("GetStorageSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetStorageSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetStorageSetting", False)
                Return False
            End Try

        End Function

#End Region '一覧取得

#Region "■装置照会■"

        ''' <summary>
        ''' BOX機能有効状態取得
        ''' </summary>
        Public Function GetBoxConfiguration() As Boolean

            ' No RequestItem is sent, so the whole box configuration comes back. It is parsed into
            ' DeviceDataB02.DeviceBox.BoxConfigurationInfo, which is outside the AdminDeviceInfo
            ' branch used by the queries above.
            Dim xmlBody As String = _
            String.Format("<AppReqGetBoxConfiguration>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "</AppReqGetBoxConfiguration>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetBoxConfiguration_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetBoxConfiguration", retry, timeout, xmlBody)
                myLogger.XmlLog("GetBoxConfiguration_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetBoxConfiguration(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                        Return False
                    End If
                    log("GetBoxConfiguration", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetBoxConfiguration", False)
                    ' A refused request is reported with its own code, GET_BOX_CONFIG, rather than
                    ' GET_OPTION.
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetBoxConfiguration", False)
                Return False
            End Try

        End Function

#End Region '装置照会

#Region "■カウンタ取得■"

        ''' <summary>
        ''' Calls the Total query and then the BySize query, and returns False at the first failure.
        ''' BySize is never sent when Total fails. If BySize fails, the totals already written stay
        ''' in CounterInfo.
        ''' </summary>
        Public Function GetCounter() As Boolean

            If Not Me.GetCounter_Total Then
                Return False
            End If

            If Not Me.GetCounter_BySize Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Sends AppReqGetCounterInfo with RequestItem Total and parses the reply into
        ''' AdminDeviceInfo.CounterInfo.
        ''' </summary>
        Public Function GetCounter_Total() As Boolean
            Dim xmlBody As String = _
            String.Format("<AppReqGetCounterInfo>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>Total</RequestItem>" + _
            "</AppReqGetCounterInfo>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetCounter_Total_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetCounterInfo", retry, timeout, xmlBody)
                myLogger.XmlLog("GetCounter_Total_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If Not CMessageUtility.SetCounter_Total(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log("GetCounterTotal", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterTotal", False)
                    ' GET_COUNTER_TOTAL lets a caller of GetCounter tell a refused total query
                    ' from a refused by-size query.
                    LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetCounterTotal", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the same request name as the total query with RequestItem BySize, and logs under
        ''' its own tag.
        ''' </summary>
        Public Function GetCounter_BySize() As Boolean
            Dim xmlBody As String = _
            String.Format("<AppReqGetCounterInfo>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "<RequestItem>BySize</RequestItem>" + _
            "</AppReqGetCounterInfo>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetCounter_BySize_In", xmlBody)
                Dim res As String = m_Req.Request("AppReqGetCounterInfo", retry, timeout, xmlBody)
                myLogger.XmlLog("GetCounter_BySize_Out", res)
                m_Response = res

                ' 一覧取得のACK/NACKを判断
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' Parses into the same CounterInfo object as the total query, so both calls
                    ' build one shared counter record.
                    If Not CMessageUtility.SetCounter_BySize(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log("GetCounterSize", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterSize", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetCounterSize", False)
                Return False
            End Try
        End Function

#End Region 'カウンタ取得

#Region "■一覧取得■"
        ''' <summary>
        ''' Gets the user box list by delegating to GetUserBoxList. LastError is set to GET_BOX
        ''' after a False result, which replaces any code GetUserBoxList may have stored.
        ''' </summary>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            ' USerBOXの一覧を取得する。
            If Not GetUserBoxList() Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            Return True
        End Function

#End Region '一覧取得

#Region "■監査ログ取得■"

        ''' <summary>
        ''' Reports success through the Boolean and the status through the ByRef parameter res. res
        ''' is written only on the ACK path, and only when the extracted text exactly matches one of
        ''' four strings.
        ''' </summary>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean

            Dim xmlBody As String = _
            String.Format("<AppReqGetLogStatus>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "</AppReqGetLogStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim timeout As Integer = 0
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetAuditLogStatus_In", xmlBody)
                Dim retString As String = m_Req.Request("AppReqGetLogStatus", retry, timeout, xmlBody)
                myLogger.XmlLog("GetAuditLogStatus_Out", retString)
                m_Response = retString

                ' ACK/NACKを判断
                If CMessageUtility.IsAck(retString, m_MessageNamespace) Then

                    ' 監査ログ有効状態取得
                    Dim SyakeRes As String = CMessageUtility.SetAuditLogStatus(retString, m_MessageNamespace)
                    ' An empty string from SetAuditLogStatus means the status could not be read,
                    ' so False is returned and res is left untouched.
                    If SyakeRes = "" Then
                        log("GetAuditLogStatus", False)
                        Return False
                    Else
                        ' Success is logged before mapping, and each comparison is case-sensitive.
                        ' For example, "Full" maps to Full, while "FULL" matches nothing, so res
                        ' keeps the caller's value and True is still returned.
                        log("GetAuditLogStatus", True)
                        If SyakeRes = "Unknown" Then
                            res = EAuditLogStatus.Unknown
                        ElseIf SyakeRes = "Normal" Then
                            res = EAuditLogStatus.Normal
                        ElseIf SyakeRes = "Full" Then
                            res = EAuditLogStatus.Full
                        ElseIf SyakeRes = "Nearfull" Then
                            'Nearfull
                            res = EAuditLogStatus.NearFull
                        End If
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuditLogStatus", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If
                Return True
            Catch ex As Exception

                log("GetAuditLogStatus", False)
                Return False
            End Try

        End Function

#End Region '監査ログ取得

#Region "■宛先取得■"

        ''' <summary>
        ''' When isSupportAbbr is False, the method returns True without sending anything. Callers
        ''' then see success, and ProgramPageNameInf keeps its previous content.
        ''' </summary>
        Public Function GetProgramPageName() As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            Dim xmlBody As String = _
            String.Format("<AppReqGetProgramPageName>" + _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
            "</AppReqGetProgramPageName>", m_AuthKey)
            Dim retry As Integer = 0
            ' No other request in this file sends a non-zero timeout.
            Dim timeout As Integer = 1000
            Try
                'AppRequestのRequestメソッドの呼び出し
                myLogger.XmlLog("GetProgramPageName_In", xmlBody)
                Dim retString As String = m_Req.Request("AppReqGetProgramPageName", retry, timeout, xmlBody)
                myLogger.XmlLog("GetProgramPageName_Out", retString)
                m_Response = retString

                If CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                    ' The page names are written into DeviceDataB02.Address.ProgramPageNameInf.
                    If Not CMessageUtility.SetProgramPageNameInf(retString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) Then
                        Return False
                    End If
                    log("GetProgramPageName", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetProgramPageName", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception

                log("GetProgramPageName", False)
                Return False
            End Try

        End Function
#End Region 'Program及び宛先取得

#Region "内部メソッド"

        ''' <summary>
        ''' Deletes the first element named by deleteTag, from its opening tag through its closing
        ''' tag. For example, with xmlString "&lt;r&gt;&lt;k&gt;1&lt;/k&gt;&lt;/r&gt;" and deleteTag
        ''' "k": topIndex is 3, "&lt;/k&gt;" is at 7, endIndex is 7+4=11, and Remove(3, 8) leaves
        ''' "&lt;r&gt;&lt;/r&gt;".
        ''' </summary>
        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim topIndex As Integer = 0 '<deleteTag>の<の要素位置
            Dim endIndex As Integer = 0 '</deleteTag>の/の後ろの要素の位置
            Dim tagEnd As String = "" '</deleteTag>の部分を切り出し用

            topIndex = 0
            endIndex = 0
            tagEnd = ""

            ' A bare name becomes "<name>". A value already starting with "<" is taken as it is,
            ' so it must be the full opening tag, including ">".
            If Not Left(deleteTag, 1) = "<" Then
                'タグの指定が二重指定になっていないか確認
                deleteTag = "<" + deleteTag + ">"
            End If
            topIndex = xmlString.IndexOf(deleteTag)
            tagEnd = deleteTag
            ' Inserting "/" at index 1 produces the closing tag, so "<name>" becomes "</name>".
            tagEnd = tagEnd.Insert(1, "/")
            ' The closing tag is searched from the start of the string, so the first "</name>"
            ' anywhere decides where the cut ends. With nested elements of the same name, the cut
            ' stops at the inner one.
            endIndex = xmlString.IndexOf(tagEnd) + tagEnd.Length
            ' The tags must both exist, with the closing tag after the opening tag. Otherwise the
            ' start index or the count is negative and Remove throws ArgumentOutOfRangeException.
            xmlString = xmlString.Remove(topIndex, (endIndex - topIndex))
            Return xmlString
        End Function
        ''' <summary>
        ''' True for UserAuth, UserAuthAndTrack, TrackAccount and TrackPasswordOnly. OrElse skips
        ''' isTrackManagementOn when isUserAuthOn is already True.
        ''' </summary>
        Protected Function isPublicOn(ByVal target As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean

            If isUserAuthOn(target) OrElse isTrackManagementOn(target) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Only UserAuth and UserAuthAndTrack return True. All other modes fall through to False.
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            '	1：部門管理のみ
            '	2：ユーザー、部門管理統合モード
            If target.SimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            End If
            If target.SimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' TrackAccount, TrackPasswordOnly and UserAuthAndTrack return True. UserAuthAndTrack is
        ''' counted here as well as in isUserAuthOn.
        ''' </summary>
        Protected Function isTrackManagementOn(ByVal target As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            '	3：OCS部門管理のみ
            '	4：OCSユーザー管理部門管理統合モード
            If target.SimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return True
            End If
            If target.SimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            End If
            '2:ユーザー、部門管理統合モード
            If target.SimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False

        End Function


#End Region

    End Class
End Namespace
