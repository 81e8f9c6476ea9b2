' Sends XML read requests to the device and stores the parsed results: parts status per item (Adf,
' Platen, Hdd, KeyDevice, Rds), consumables, box configuration, counters, audit-log status and
' program page names. It also moves Group boxes to Public ownership. Each request method builds an
' XML body with m_AuthKey, logs request and reply, calls m_Req.Request and keeps the reply in
' m_Response. On ACK it passes the reply to a CMessageUtility setter that writes into
' m_targetDevice. On NAK it stores m_Fault, calls GetOpenApiError and, in most methods, sets
' LastError. Small helpers read SimpleAuthenticateMode, and delTag cuts a tagged element out of an
' XML string.
Option Explicit On
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "変数"
#Region "送信処理に使用する変数"


#End Region
#Region "エラー処理に使用する変数"

#End Region
#End Region

#Region "デバイスパーツ状態取得"
#Region "Adfのみの取得"
        ''' <summary>
        ''' Adf情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:Adf情報取得成功/false:失敗</returns>
        Public Function GetDevicePartsStatus_Adf() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetDevicePartsStatus>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>Adf</RequestItem>" & _
                 "</AppReqGetDevicePartsStatus>", _
                 m_AuthKey)

            ' These values are passed to m_Req.Request as its second and third arguments; every
            ' parts-status request here uses zero for both.
            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Adf_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", Timeout, Retry, req)
                myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", res)

                ' The raw reply is kept in m_Response whether it is an ACK or a NAK.
                m_Response = res

                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    ' The parsed values go into DevicePartStatus.Adf of m_targetDevice; a parse
                    ' failure returns False without a log entry and without touching LastError.
                    If (CMessageUtility.SetDevicePartsStatus_Adf(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' All five parts-status methods share the GET_OPTION code and the log name
                    ' "GetDevicePartsStatus", so neither shows which item was asked for.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception logs failure but leaves LastError and m_Fault as they were.
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
#End Region
#Region "Platenのみの取得"
        ''' <summary>
        ''' Platen情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:Platen情報取得成功/false:失敗</returns>
        Public Function GetDevicePartsStatus_Platen() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetDevicePartsStatus>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>Platen</RequestItem>" & _
                 "</AppReqGetDevicePartsStatus>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", Timeout, Retry, req)
                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", res)

                m_Response = res

                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    ' Same flow as the Adf request, except that the RequestItem is Platen and the
                    ' result lands in DevicePartStatus.Platen.
                    If (CMessageUtility.SetDevicePartsStatus_Platen(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
#End Region
#Region "Hddのみの取得"
        ''' <summary>
        ''' Hdd情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:Hdd情報取得成功/false:失敗</returns>
        Public Function GetDevicePartsStatus_Hdd() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetDevicePartsStatus>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>Hdd</RequestItem>" & _
                 "</AppReqGetDevicePartsStatus>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", Timeout, Retry, req)
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", res)

                m_Response = res

                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    ' Fills DevicePartStatus.Hdd; as with the other parts items, success is not
                    ' logged, only failure.
                    If (CMessageUtility.SetDevicePartsStatus_Hdd(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
#End Region
#Region "KeyDeviceのみの取得"
        ''' <summary>
        ''' KeyDevice情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:KeyDevice情報取得成功/false:失敗</returns>
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetDevicePartsStatus>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>KeyDevice</RequestItem>" & _
                 "</AppReqGetDevicePartsStatus>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", Timeout, Retry, req)
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", res)

                m_Response = res

                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    ' Fills DevicePartStatus.KeyDevice; the RequestItem text and the target object
                    ' are the only differences from the other parts requests.
                    If (CMessageUtility.SetDevicePartsStatus_KeyDevice(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
#End Region
#Region "Rdsのみの取得"
        ''' <summary>
        ''' Rds情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:Rds情報取得成功/false:失敗</returns>
        Public Function GetDevicePartsStatus_Rds() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetDevicePartsStatus>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>Rds</RequestItem>" & _
                 "</AppReqGetDevicePartsStatus>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", req)
                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", Timeout, Retry, req)
                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", res)

                m_Response = res

                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    ' Fills DevicePartStatus.Rds. A parse failure, a NAK and an exception all
                    ' return False, but only the NAK sets LastError.
                    If (CMessageUtility.SetDevicePartsStatus_Rds(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
#End Region
#End Region

#Region "消耗品情報取得"
        ''' <summary>
        ''' 消耗品情報一部パラメータ取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:消耗品情報一部パラメータ取得成功/false:失敗</returns>
        Public Function GetConsumableList() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetDeviceInfoDetail>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>Consumable</RequestItem>" & _
                 "<BackUp>true</BackUp>" & _
                 "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                 "</AppReqGetDeviceInfoDetail>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                ' The body asks for Consumable with BackUp set to true and a backup password
                ' element, beside the AuthKey.
                myLogger.XmlLog("GetConsumableList_In", req)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", Timeout, Retry, req)
                myLogger.XmlLog("GetConsumableList_Out", res)

                m_Response = res

                ' On ACK the consumable data is parsed into AdminDeviceInfo.ConsumableList, and
                ' only a successful parse is logged as success.
                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    '' 指定パラメータの抽出処理
                    If (CMessageUtility.SetConsumableList(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    Else
                        log("GetStorageSetting", True)
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetStorageSetting", False)
                    ' A NAK is reported with GET_OPTION, the same code the parts-status requests
                    ' use.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetStorageSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region "BOX設定取得"
        ''' <summary>
        ''' BOX設定取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:BOX設定取得成功/false:失敗</returns>
        Public Function GetBoxConfiguration() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetBoxConfiguration>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "</AppReqGetBoxConfiguration>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetBoxConfiguration_In", req)
                Dim res As String = m_Req.Request("AppReqGetBoxConfiguration", Timeout, Retry, req)
                myLogger.XmlLog("GetBoxConfiguration_Out", res)

                m_Response = res

                ' Unlike the parts and counter reads, the result goes into
                ' DeviceDataB02.DeviceBox.BoxConfigurationInfo, the box section of the device
                ' data.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '' 指定パラメータの抽出処理
                    If (CMessageUtility.SetBoxConfiguration(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    Else
                        log("GetBoxConfiguration", True)
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetBoxConfiguration", False)
                    ' GET_BOX_CONFIG marks a NAK for this request; parse failures and exceptions
                    ' leave LastError unchanged.
                    Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetBoxConfiguration", False)
                Return False
            End Try
        End Function
#End Region

#Region "カウンタ情報取得"
        ''' <summary>
        ''' カウンタ情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:カウンタ情報取得成功/false:失敗</returns>
        Public Function GetCounter() As Boolean
            ' Total runs first; if it fails, BySize is not requested and LastError holds whatever
            ' GetCounter_Total set.
            If Not GetCounter_Total() Then Return False
            ' Both parts write into the same AdminDeviceInfo.CounterInfo, so after success it
            ' holds both the totals and the per-size counts.
            If Not GetCounter_BySize() Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Total項目カウンタ情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:Total項目カウンタ情報取得成功/false:失敗</returns>
        Public Function GetCounter_Total() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetCounterInfo>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>Total</RequestItem>" & _
                 "</AppReqGetCounterInfo>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetCounter_Total_In", req)
                Dim res As String = m_Req.Request("AppReqGetCounterInfo", Timeout, Retry, req)
                myLogger.XmlLog("GetCounter_Total_Out", res)

                m_Response = res

                ' The Total parser fills AdminDeviceInfo.CounterInfo; GetCounter_BySize later adds
                ' to the same object.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '' Total項目の抽出処理
                    If (CMessageUtility.SetCounter_Total(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    Else
                        log("GetCounterTotal", True)
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterTotal", False)
                    Me.LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetCounterTotal", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' BySize項目カウンタ情報取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:BySize項目カウンタ情報取得成功/false:失敗</returns>
        Public Function GetCounter_BySize() As Boolean

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetCounterInfo>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "<RequestItem>BySize</RequestItem>" & _
                 "</AppReqGetCounterInfo>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetCounter_BySize_In", req)
                Dim res As String = m_Req.Request("AppReqGetCounterInfo", Timeout, Retry, req)
                myLogger.XmlLog("GetCounter_BySize_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '' BySize項目の抽出処理
                    If (CMessageUtility.SetCounter_BySize(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    Else
                        log("GetCounterSize", True)
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterSize", False)
                    ' GET_COUNTER_SIZE lets a caller tell a per-size NAK from a total NAK, which
                    ' sets GET_COUNTER_TOTAL.
                    Me.LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetCounterSize", False)
                Return False
            End Try
        End Function
#End Region

#Region "内部処理"
        ''' <summary>
        ''' UserBox処理(GetUserBoxList)の呼び出しを行う関数
        ''' </summary>
        ''' <param name="_MaxNumberOfBox">取得可能最大Box数</param>
        ''' <returns>true:情報取得成功/false:失敗</returns>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean

            ' Delegates to GetUserBoxList and maps any False result to GET_BOX.
            If (Me.GetUserBoxList() = False) Then
                Me.LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' 監査ログステータス取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:監査ログステータス取得成功/false:失敗</returns>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetLogStatus>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "</AppReqGetLogStatus>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            Dim Retry As Integer = 0

            Try
                myLogger.XmlLog("GetAuditLogStatus_In", req)
                Dim response As String = m_Req.Request("AppReqGetLogStatus", Timeout, Retry, req)
                myLogger.XmlLog("GetAuditLogStatus_Out", response)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    Dim resStr As String
                    ' An empty string from SetAuditLogStatus is treated as failure even though the
                    ' reply was an ACK.
                    resStr = CMessageUtility.SetAuditLogStatus(response, m_MessageNamespace)
                    If (resStr = "") Then
                        log("GetAuditLogStatus", False)
                        Return False
                    End If

                    ' Matching below is exact and case-sensitive: "Unknown", "Normal", "Full" and
                    ' "Nearfull" map to Unknown, Normal, Full and NearFull.
                    log("GetAuditLogStatus", True)

                    '戻り値設定
                    If "Unknown" = resStr Then
                        res = EAuditLogStatus.Unknown
                    ElseIf "Normal" = resStr Then
                        res = EAuditLogStatus.Normal
                    ElseIf "Full" = resStr Then
                        res = EAuditLogStatus.Full
                    ElseIf "Nearfull" = resStr Then
                        res = EAuditLogStatus.NearFull
                    End If

                    ' Any other non-empty word still returns True and leaves res with the value
                    ' the caller passed in.
                    Return True
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuditLogStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If
            Catch ex As Exception
                log("GetAuditLogStatus", False)
                Return False
            End Try
        End Function
#End Region

#Region "個別取得処理"
        ''' <summary>
        ''' プログラムページ名称取得処理を行うメソッド。
        ''' </summary>
        ''' <returns>true:プログラムページ名称取得成功/false:失敗</returns>
        Public Function GetProgramPageName() As Boolean
            ' Page names are fetched only when isSupportAbbr allows it; otherwise True is returned
            ' and ProgramPageNameInf is left as it was.
            If Not isSupportAbbr() Then
                Return True
            End If

            '' リクエストメッセージ用XML文字列の作成
            Dim req As String = String.Format _
                ("<AppReqGetProgramPageName>" & _
                 "<OperatorInfo>" & _
                 "<AuthKey>{0}</AuthKey>" & _
                 "</OperatorInfo>" & _
                 "</AppReqGetProgramPageName>", _
                 m_AuthKey)

            Dim Timeout As Integer = 0
            ' Retry is 1000 here, where the parts and counter reads pass 0.
            Dim Retry As Integer = 1000

            Try
                myLogger.XmlLog("GetProgramPageName_In", req)
                Dim res As String = m_Req.Request("AppReqGetProgramPageName", Timeout, Retry, req)
                myLogger.XmlLog("GetProgramPageName_Out", res)

                m_Response = res

                ' On ACK the names are parsed into DeviceDataB02.Address.ProgramPageNameInf.
                If (CMessageUtility.IsAck(res, m_MessageNamespace) = True) Then
                    '' プログラムページ名称情報の抽出処理
                    If (CMessageUtility.SetProgramPageNameInf(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) = False) Then
                        '' OUT XMLの解析で失敗した場合
                        Return False
                    Else
                        log("GetProgramPageName", True)
                    End If
                Else
                    'NAK時
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetProgramPageName", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetProgramPageName", False)
                Return False
            End Try
        End Function
#End Region

#Region "その他ユーティリティ処理"
        ''' <summary>
        ''' XML文字列から指定されたタグ間の文字列を削除する
        ''' </summary>
        ''' <param name="xmlString">タグ間の文字列を削除する対象のXML文字列</param>
        ''' <param name="deleteTag">開始タグ</param>
        ''' <returns>タグ間を削除したXML文字列</returns>
        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            ' Removes the first element named by deleteTag, from its opening tag through its
            ' closing tag. Example: xmlString "<a><b>x</b></a>" with deleteTag "b" gives sPos 3,
            ' eTag "</b>" and ePos 7 + 4 = 11. Removing 8 characters from position 3 leaves
            ' "<a></a>". Both tags must be present, and the opening tag must be written without
            ' attributes so its text matches.
            Dim sPos As Integer = 0
            Dim ePos As Integer = 0
            Dim eTag As String = ""
            '開始タグの作成
            If deleteTag.Length = 0 OrElse deleteTag.Substring(0, 1) <> "<" Then
                ' A bare name such as "b" becomes "<b>"; a value already starting with "<" is used
                ' as given, and an empty one becomes "<>".
                deleteTag = "<" + deleteTag + ">"
            End If
            '開始タグの位置取得
            sPos = xmlString.IndexOf(deleteTag)
            '終了タグの作成
            eTag = deleteTag
            ' Inserting "/" after the first character turns "<b>" into "</b>".
            eTag = eTag.Insert(1, "/")
            '終了タグの位置取得
            ePos = xmlString.IndexOf(eTag) + eTag.Length
            '開始タグ〜終了タグを削除
            xmlString = xmlString.Remove(sPos, ePos - sPos)
            Return xmlString
        End Function

        ''' <summary>
        ''' 公開設定がONか
        ''' </summary>
        ''' <param name="target">userAuth</param>
        Protected Function isPublicOn(ByVal target As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            ' True when user authentication, track management or both are on, as read from
            ' SimpleAuthenticateMode.
            If Not isUserAuthOn(target) AndAlso Not isTrackManagementOn(target) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' ユーザー認証方式設定がONか
        ''' </summary>
        ''' <param name="target">userAuth</param>
        Protected Function isUserAuthOn(ByVal target As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            ' UserAuth and UserAuthAndTrack both count as user authentication being on; every
            ' other mode gives False.
            If target.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            ElseIf target.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 部門管理設定がONか
        ''' </summary>
        ''' <param name="target">userAuth</param>
        Protected Function isTrackManagementOn(ByVal target As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            ' TrackAccount and UserAuthAndTrack count as track management being on; every other
            ' mode gives False.
            If target.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return True
            ElseIf target.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            ElseIf target.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

#End Region


#Region "BOX操作"
        ''' <summary>
        ''' Box所有権変更要求処理を行うメソッド。被共有のGROUPタイプをPUBLICタイプにする。
        ''' </summary>
        ''' <param name="oUserBoxList">変更対象BoxList</param>
        ''' <returns>true:Box所有権変更成功/false:失敗</returns>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As DataObjectV65.Device.Box.CUserBoxList) As Boolean
            ' Sends one owner-change request for each box whose attribute is "Group", making it
            ' Public; other boxes are skipped. Stops at the first NAK and returns False, leaving
            ' boxes already changed as Public. An exception also returns False.
            Dim Timeout As Integer = 0
            ' Retry is 1000 for each owner-change request, as in GetProgramPageName.
            Dim Retry As Integer = 1000

            Dim nRet As Boolean = True
            ' The progress text is the resource message "ChangeUserBoxOwnerGroupMsg" followed by
            ' "position/total".
            Dim mess As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' The total counts every box in the list, Group or not.
            Dim count As String = "/" & oUserBoxList.Count
            Try
                'Publicタイプに設定する
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim box As DataObjectV65.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                    If box.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' The position is i + 1 over the whole list, so with five boxes where only
                        ' the third is Group, the single status raised reads message + "3/5".
                        RaiseEvent NowExcutingStatus(mess & CStr(i + 1) & count)

                        ' The new owner is fixed: user type and name Public, server index 1, track
                        ' ID 1. The LockKey goes in with the AuthKey. The closing tag is split
                        ' over two string parts but joins to "</AppReqChangeUserBoxOwner>".
                        Dim req As String = String.Format _
                            ("<AppReqChangeUserBoxOwner>" & _
                             "<OperatorInfo>" & _
                             "<AuthKey>{0}</AuthKey>" & _
                             "</OperatorInfo>" & _
                             "<LockKey>{1}</LockKey>" & _
                             "<NewOwnerInfo>" & _
                             "<UserType>Public</UserType>" & _
                             "<UserName>Public</UserName>" & _
                             "<ServerIndex>1</ServerIndex>" & _
                             "<TrackID>1</TrackID>" & _
                             "</NewOwnerInfo>" & _
                             "<BoxInfo>" & _
                             "<BoxID>{2}</BoxID>" & _
                             "</BoxInfo>" & _
                             "</AppReqChangeUserBoxOwner" & _
                             ">", _
                             m_AuthKey, _
                             m_LockKey, _
                             box.BoxID)

                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", req)
                        Dim res As String = m_Req.Request("AppReqChangeUserBoxOwner", Timeout, Retry, req)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", res)

                        m_Response = res

                        ' On NAK the fault is recorded, the box is logged as failed and the loop
                        ' ends; LastError is not set here.
                        If (CMessageUtility.IsAck(res, m_MessageNamespace) <> True) Then
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                            nRet = False
                            log("ChangeBoxTypeToPublic", False, box.BoxID, "Public")
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, box.BoxID, "Public")
                        End If
                    End If
                Next

            Catch ex As Exception
                nRet = False
                ' The exception path logs "Exception" in the place where a box ID goes.
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return nRet
        End Function
#End Region

    End Class
End Namespace
