' Builds XML request messages for a device's OpenAPI, sends each through m_Req.Request, and turns
' the reply into a Boolean, keeping the raw reply in m_Response and any NACK fault in m_Fault. The
' write methods push setting sections from m_targetDevice.DeviceData and carry the lock key that
' EnterDeviceLock stores in m_LockKey, which ExitDeviceLock later sends back. The read methods
' hand parsed replies to CMessageUtility setters that target m_targetDevice.DeviceDataB02, or
' store them in m_ProductName and m_LogStatusString. GetSupportMessage fills m_SupportApiList,
' which GetLogStatus and GetDeviceInfo_ExtensionFunction test before sending, so it has to run
' before them.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Utility

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region " Shared Variables "


#End Region

        ''' <summary>
        ''' ログ出力用に認証キーを伏せる
        ''' </summary>
        Private Function MaskAuthKeyForLog(ByVal sMsg As String) As String
            ' Returns the input unchanged when there is nothing to mask. The empty-key test
            ' matters because String.Replace throws ArgumentException on an empty search string.
            ' The Nothing test matters because calling Replace on a Nothing message would throw
            ' NullReferenceException.
            If sMsg Is Nothing OrElse String.IsNullOrEmpty(Me.m_AuthKey) Then
                Return sMsg
            End If
            ' Every occurrence of the key becomes a fixed eight asterisks, so the logged text does
            ' not show the key's length. Example: with m_AuthKey = "k1", the text
            ' "<AuthKey>k1</AuthKey>" becomes "<AuthKey>********</AuthKey>". The same characters
            ' anywhere else in the message, such as inside a setting value, are masked too.
            ' Matching is exact and case-sensitive.
            Return sMsg.Replace(Me.m_AuthKey, "********")
        End Function

#Region " Sequenceに定義されていたメゾット "
#Region "Write系"
        ''' <summary>
        ''' AppReqSetDevicePermanentSettingAdmin送信。 ※ロック操作有り
        ''' </summary>
        Public Function WriteAdminPermanentSetting() As Boolean
            ' Both port arguments stay 0 for every request in this file and are passed to Request
            ' unchanged.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSetMsgBody As String
            Dim sSendMsg As String
            Dim ret As String

            'Tagモデルの場合とりあえず抜ける
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                ' A missing Admin section ends the method as a success without contacting the
                ' device and leaves m_Response and m_Fault as they were. A caller cannot tell this
                ' skip from an accepted write by the result alone.
                Return True
            End If
            ' Message building is inside the Try. A NullReferenceException from a missing
            ' NetworkSetting or Smime object, needed for the IsCondition argument, therefore lands
            ' in the Catch and the method returns False.
            Try
                ' AdminオブジェクトからSetPermanentSetting用Admin要素設定内容構築
                sSetMsgBody = CMessageUtility.GetPermanentSettingAdminMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, Me.m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)

                '条件
                sSendMsg = String.Format("<AppReqSetDevicePermanentSetting>" _
                                        & "<RequestItem>Admin</RequestItem>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<LockKey>{1}</LockKey>" _
                                        & "{2}" _
                                        & "</AppReqSetDevicePermanentSetting>", _
                                        Me.m_AuthKey, Me.m_LockKey, sSetMsgBody)

                ' Only the outgoing message is masked before logging. The body from
                ' GetPermanentSettingAdminMessage sits after LockKey as a raw XML fragment, and
                ' String.Format inserts the auth key and lock key as they are.
                myLogger.XmlLog("WriteAdminPermanentSetting_In", MaskAuthKeyForLog(sSendMsg))
                ' m_LockKey is expected to hold the key from EnterDeviceLock. If it is empty, the
                ' request still goes out with an empty LockKey element, and the device's reply
                ' decides the result.
                ret = m_Req.Request("AppReqSetDevicePermanentSetting", nPort, nSSLPort, sSendMsg)
                '応答データ
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", ret)
                ' m_Response is overwritten before the ACK check, so after the call it holds this
                ' reply whether the device acknowledged it or not.
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    ' On a NACK, the parsed fault replaces m_Fault before GetOpenApiError is
                    ' called and before the failure is logged.
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' An exception from message building, the request or reply parsing is logged as a
                ' failure and returned as False. m_Fault is not touched on this path, so it may
                ' still describe an earlier call.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' AppReqSetDevicePermanentSettingSystem送信。 ※ロック操作有り
        ''' </summary>
        Public Function WriteSystemSetting() As Boolean
            ' Uses the same send-and-check sequence as WriteAdminPermanentSetting, with
            ' RequestItem System and a body built from SystemPermanentSetting. No S/MIME flag is
            ' passed to the builder here.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSetMsgBody As String
            Dim sSendMsg As String
            Dim ret As String

            'Tagモデルの場合とりあえず抜ける
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
                ' With no SystemPermanentSetting, nothing is sent and True is returned.
                Return True
            End If
            Try
                ' SystemオブジェクトからSetPermanentSetting用System要素設定内容構築
                sSetMsgBody = CMessageUtility.GetPermanentSettingSystemMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, Me.m_MessageNamespace)

                '条件
                sSendMsg = String.Format("<AppReqSetDevicePermanentSetting>" _
                                        & "<RequestItem>System</RequestItem>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<LockKey>{1}</LockKey>" _
                                        & "{2}" _
                                        & "</AppReqSetDevicePermanentSetting>", _
                                        Me.m_AuthKey, Me.m_LockKey, sSetMsgBody)

                myLogger.XmlLog("WriteSystemSetting_In", MaskAuthKeyForLog(sSendMsg))
                ' The Admin, System, Scan and Fax writes all use this request name. Only the
                ' RequestItem element and the body tell the device which section is being set.
                ret = m_Req.Request("AppReqSetDevicePermanentSetting", nPort, nSSLPort, sSendMsg)
                '応答データ
                myLogger.XmlLog("WriteSystemSetting_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteSystemSetting", True)
                Else
                    ' A NACK records the fault, calls GetOpenApiError and logs failure, in that
                    ' order.
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteSystemSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions are logged as a failure. m_Fault keeps its previous value.
                log("WriteSystemSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' AppReqSetDeviceInfoDetailプロダクト名称のみ反映。 ※ロック操作有り
        ''' </summary>
        Public Function WriteDeviceGeneralSetting() As Boolean
            ' Sends the DeviceGeneralInfo part of DeviceDetailInfo through
            ' AppReqSetDeviceInfoDetail instead of AppReqSetDevicePermanentSetting. It still
            ' carries the lock key and uses RequestItem System.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSetMsgBody As String
            Dim sSendMsg As String
            Dim ret As String

            'Tagモデルの場合とりあえず抜ける
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then
                ' No DeviceGeneralInfo object means nothing is sent and True is returned.
                Return True
            End If
            Try
                ' DeviceInfoDetailオブジェクトからSetDeviceInfoDetail用DeviceInfoDetail要素設定内容構築
                sSetMsgBody = CMessageUtility.GetDeviceInfoDetailSystemMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, Me.m_MessageNamespace)

                '条件
                sSendMsg = String.Format("<AppReqSetDeviceInfoDetail>" _
                                        & "<RequestItem>System</RequestItem>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<LockKey>{1}</LockKey>" _
                                        & "{2}" _
                                        & "</AppReqSetDeviceInfoDetail>", _
                                        Me.m_AuthKey, Me.m_LockKey, sSetMsgBody)

                myLogger.XmlLog("WriteDeviceGeneralSetting_In", MaskAuthKeyForLog(sSendMsg))
                ' The request name matches the root element of sSendMsg, as it does for every
                ' request in this file.
                ret = m_Req.Request("AppReqSetDeviceInfoDetail", nPort, nSSLPort, sSendMsg)
                '応答データ
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteDeviceGeneralSetting", True)
                Else
                    ' The fault handling is identical to the permanent-setting writes.
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteDeviceGeneralSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteDeviceGeneralSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DeviceOAPVersion=1.0.0.0専用の特別処理
        ''' HostAccessable
        ''' AppReqSetDevicePermanentSetting送信。 ※ロック操作有り
        ''' </summary>
        Public Function WriteScanSetting() As Boolean
            ' Sends the whole Scan section from DeviceData. WriteAbbrScanSetting sends a body
            ' built from both DeviceData and DeviceDataB02 under the same RequestItem.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSetMsgBody As String
            Dim sSendMsg As String
            Dim ret As String

            'Tagモデルの場合とりあえず抜ける
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If
            Try
                ' This method does not test the body for emptiness. The request is sent with
                ' whatever GetPermanentSettingScanMessage returns.
                sSetMsgBody = CMessageUtility.GetPermanentSettingScanMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, Me.m_MessageNamespace)

                '条件
                sSendMsg = String.Format("<AppReqSetDevicePermanentSetting>" _
                                        & "<RequestItem>Scan</RequestItem>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<LockKey>{1}</LockKey>" _
                                        & "{2}" _
                                        & "</AppReqSetDevicePermanentSetting>", _
                                        Me.m_AuthKey, Me.m_LockKey, sSetMsgBody)

                myLogger.XmlLog("WriteScanSetting_In", MaskAuthKeyForLog(sSendMsg))
                ret = m_Req.Request("AppReqSetDevicePermanentSetting", nPort, nSSLPort, sSendMsg)
                '応答データ
                myLogger.XmlLog("WriteScanSetting_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    ' A NACK stores the fault and calls GetOpenApiError before logging failure.
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteScanSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Scan設定(ImageDataSetting部分)をDeviceOAPバージョンに応じて出力を変更する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrScanSetting() As Boolean
            ' Builds the Scan body from two sources, the DeviceData Scan object and the
            ' DeviceDataB02 Scan object, and sends it only when that body is not empty.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSetMsgBody As String
            Dim sSendMsg As String
            Dim ret As String

            'Tagモデルの場合とりあえず抜ける
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                ' The skip test looks only at the DeviceData Scan object. The DeviceDataB02 side
                ' is first touched in the builder call below.
                Return True
            End If
            Try
                ' Every link of the DeviceDataB02 path has to be non-null. A null link throws
                ' inside the Try, and the method returns False.
                sSetMsgBody = CMessageUtility.GetPermanentSettingAbbrScanMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, Me.m_MessageNamespace)
                ' An empty body means there is nothing to send, so the method returns True without
                ' a request and leaves m_Response unchanged. A Nothing body would throw on Length
                ' and end as False.
                If sSetMsgBody.Length = 0 Then
                    Return True
                End If

                '条件
                sSendMsg = String.Format("<AppReqSetDevicePermanentSetting>" _
                                        & "<RequestItem>Scan</RequestItem>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<LockKey>{1}</LockKey>" _
                                        & "{2}" _
                                        & "</AppReqSetDevicePermanentSetting>", _
                                        Me.m_AuthKey, Me.m_LockKey, sSetMsgBody)

                myLogger.XmlLog("WriteAbbrScanSetting_In", MaskAuthKeyForLog(sSendMsg))
                ret = m_Req.Request("AppReqSetDevicePermanentSetting", nPort, nSSLPort, sSendMsg)
                '応答データ
                myLogger.XmlLog("WriteAbbrScanSetting_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    ' This method logs under the WriteScanSetting label, so its entries share one
                    ' name in the log with those of WriteScanSetting.
                    log("WriteScanSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions are logged under the same WriteScanSetting label and returned as
                ' False.
                log("WriteScanSetting", False)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' AppReqSetDevicePermanentSettingFax送信。 ※ロック操作有り
        ''' </summary>
        Public Function WriteFaxSetting() As Boolean
            ' Uses the same sequence as the other permanent-setting writes, with RequestItem Fax
            ' and a body built from the Fax section.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSetMsgBody As String
            Dim sSendMsg As String
            Dim ret As String

            'Tagモデルの場合とりあえず抜ける
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                ' No Fax section means nothing is sent and True is returned.
                Return True
            End If
            Try
                ' FaxオブジェクトからSetPermanentSetting用Fax要素設定内容構築
                sSetMsgBody = CMessageUtility.GetPermanentSettingFaxMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, Me.m_MessageNamespace)

                '条件
                sSendMsg = String.Format("<AppReqSetDevicePermanentSetting>" _
                                        & "<RequestItem>Fax</RequestItem>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<LockKey>{1}</LockKey>" _
                                        & "{2}" _
                                        & "</AppReqSetDevicePermanentSetting>", _
                                        Me.m_AuthKey, Me.m_LockKey, sSetMsgBody)

                myLogger.XmlLog("WriteFaxSetting_In", MaskAuthKeyForLog(sSendMsg))
                ret = m_Req.Request("AppReqSetDevicePermanentSetting", nPort, nSSLPort, sSendMsg)
                '応答データ
                myLogger.XmlLog("WriteFaxSetting_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteFaxSetting", True)
                Else
                    ' The NACK path stores the fault, then calls GetOpenApiError, then logs.
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteFaxSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions are logged as a failure. m_Fault is left as it was.
                log("WriteFaxSetting", False)
                Return False
            End Try
        End Function

#End Region
#End Region

#Region " GetSupportMessage "
        Public Function GetSupportMessage() As Boolean
            ' Asks the device which API messages it supports for the version in m_OapVersion and
            ' keeps the names in m_SupportApiList. It returns False on a NACK or an exception.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String
            Dim ret As String

            ' The message holds only the Major and Minor numbers and no auth key, so it is logged
            ' without MaskAuthKeyForLog.
            Try
                '条件
                sSendMsg = String.Format("<AppReqGetSupportMessage>" _
                                        & "<Version>" _
                                        & "<Major>{0}</Major>" _
                                        & "<Minor>{1}</Minor>" _
                                        & "</Version>" _
                                        & "</AppReqGetSupportMessage>", _
                                        Me.m_OapVersion.Major, _
                                        Me.m_OapVersion.Minor)

                'データ送信
                myLogger.XmlLog("GetSupportMessage_In", sSendMsg)
                ret = m_Req.Request("AppReqGetSupportMessage", nPort, nSSLPort, sSendMsg)
                ' m_Response is set before parsing because SetSupportMessage below reads the reply
                ' from m_Response, not from ret.
                m_Response = ret
                'データ応答
                myLogger.XmlLog("GetSupportMessage_Out", ret)

                '送信データがNACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("GetSupportFunction", True)
                    ' A new collection replaces the previous list on every ACK, so names from an
                    ' earlier call do not linger. On a NACK or an exception, the earlier list, if
                    ' any, stays in place.
                    m_SupportApiList = New System.Collections.Specialized.StringCollection
                    ' SetSupportMessage fills the list from the reply. GetLogStatus and
                    ' GetDeviceInfo_ExtensionFunction then test it with StringCollection.Contains,
                    ' which is case-sensitive, so names only match with the device's exact
                    ' spelling.
                    CMessageUtility.SetSupportMessage(Me.m_Response, Me.m_MessageNamespace, m_SupportApiList)

                Else
                    ' Here the failure is logged before the fault is parsed, the reverse of the
                    ' write methods. The log label is GetSupportFunction rather than the method's
                    ' own name.
                    log("GetSupportFunction", False)                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' An exception returns False without logging and leaves m_SupportApiList and
                ' m_Fault unchanged.
                Return False
            End Try
        End Function
#End Region

#Region " GetLogStatus "
        ''' <summary>
        ''' - GetLogStatus処理
        ''' </summary>
        ''' <returns>
        ''' True      ：成功
        ''' False     ：失敗
        ''' </returns>
        Public Function GetLogStatus() As Boolean

            '[GetSupportMessage]に存在しない場合は抜ける
            If m_SupportApiList.Contains("AppReqGetLogStatus") = False Then
                ' If the device does not list AppReqGetLogStatus, the check is skipped and counts
                ' as success. This test runs before the Try, so if m_SupportApiList is Nothing
                ' because GetSupportMessage never got an ACK, the exception from Contains reaches
                ' the caller.
                Return True
            End If

            ' True means the log state allows work to go on. The API is unsupported, or the status
            ' is neither Full nor a NearFull that m_AbortWithAuditLogNearFull says to abort on.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String
            Dim ret As String

            Try
                '条件
                sSendMsg = String.Format("<AppReqGetLogStatus>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<Version>" _
                                        & "<Major>{1}</Major>" _
                                        & "<Minor>{2}</Minor>" _
                                        & "</Version>" _
                                        & "</AppReqGetLogStatus>", _
                                        Me.m_AuthKey, _
                                        Me.m_OapVersion.Major, _
                                        Me.m_OapVersion.Minor)

                'データ送信
                myLogger.XmlLog("GetLogStatus_In", MaskAuthKeyForLog(sSendMsg))
                ' Unlike GetSupportMessage, this request carries the auth key along with the
                ' version numbers.
                ret = m_Req.Request("AppReqGetLogStatus", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("GetLogStatus_Out", ret)
                m_Response = ret

                ' LogStatus情報入手
                Dim sLogStatus As String
                ' The status is parsed and stored in m_LogStatusString before the ACK check. A
                ' NACK reply therefore still overwrites that field with whatever GetLosStatus
                ' extracts from it.
                sLogStatus = CMessageUtility.GetLosStatus(Me.m_Response, Me.m_MessageNamespace)
                Me.m_LogStatusString = sLogStatus

                '送信データがNACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    ' 成功の場合 LogStatusにより分岐
                    If "Full".Equals(sLogStatus) Then
                        ' Comparisons are exact and case-sensitive. "Full" returns False whatever
                        ' the flag says. "NearFull" returns False only when
                        ' m_AbortWithAuditLogNearFull is True. "NearFull" with the flag False
                        ' falls through to True with no log entry. Any other value logs success
                        ' and returns True.
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf Me.m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(sLogStatus) Then
                        ' The abort test for NearFull comes before the plain NearFull branch.
                        ' Swapping these ElseIf branches would make NearFull always succeed.
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(sLogStatus) Then
                        ' LogStatusがNearFullで m_AbortWithAuditLogNearFullプロパティがFalseの場合
                        ' GetLogStatusが成功する・・・「Configurationプロパティ（詳細設定）」に記載されている処理のように
                        ' ログ出力するだけ ので 以降は何もしない
                    Else
                        ' Only a status that is neither Full nor NearFull writes the success
                        ' entry.
                        log("GetLogStatus", True)
                    End If
                Else
                    ' A NACK logs failure first, then records the fault and calls GetOpenApiError.
                    log("GetLogStatus", False)                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' An exception returns False without logging. m_LogStatusString may already hold
                ' the new value if the failure came after it was stored.
                Return False
            End Try
        End Function
#End Region

#Region " EnterDeviceLock "
        ''' <summary>
        ''' AppReqEnterDeviceLock送信処理
        ''' </summary>
        Public Function EnterDeviceLock() As Boolean
            ' Obtains the lock key that the write methods and ExitDeviceLock send. It returns True
            ' only when the reply is an ACK and yields a non-empty key.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            ' The lock type, the package flag and the timeout value 60 are fixed in the message.
            ' Only the auth key varies between calls.
            Dim sSendMsg As String = _
                    String.Format("<AppReqEnterDeviceLock>" _
                        & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<LockType>DownloadLock</LockType>" _
                        & "<PackageEntryFlg>Package</PackageEntryFlg>" _
                        & "<TimeOut>{1}</TimeOut>" _
                        & "</AppReqEnterDeviceLock>", _
                    Me.m_AuthKey, 60)

            Dim ret As String

            Try
                ' Right after this log call, the previous key is cleared. After a failed request,
                ' a NACK or an ACK without a key, m_LockKey is therefore empty rather than holding
                ' a stale key.
                myLogger.XmlLog("EnterDeviceLock_In", MaskAuthKeyForLog(sSendMsg))
                ' 以前のロックキーのクリア
                m_LockKey = ""
                'データ送信
                ret = m_Req.Request("AppReqEnterDeviceLock", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("EnterDeviceLock_Out", ret)
                ' ExtractLockKey below reads from m_Response, so this assignment has to come
                ' first.
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    ' ACKの場合 ロックキーの抜き出し
                    m_LockKey = CMessageUtility.ExtractLockKey(Me.m_Response, Me.m_MessageNamespace)
                Else
                    ' NACKの場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    ' The fault's error details are passed to the log here, which the write
                    ' methods do not do. GetOpenApiError is not called on this path.
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If

                ' ロックキーが入手できているか確認
                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    ' An ACK without a usable key is treated as failure. m_Fault was not set by
                    ' this call, so no error details are logged.
                    log("EnterDeviceLock", False)
                    Return False
                End If

                ' Success is logged only after both the ACK and the key check pass.
                log("EnterDeviceLock", True)
                Return True

            Catch ex As Exception
                ' An exception returns False without logging. If it came after the clearing step,
                ' m_LockKey is already empty.
                Return False
            End Try
        End Function
#End Region

#Region " ExitDeviceLock "
        ''' <summary>
        ''' AppReqExitDeviceLock送信。
        ''' </summary>
        Public Function ExitDeviceLock() As Boolean
            ' Releases the lock by sending back the m_LockKey from EnterDeviceLock. m_LockKey is
            ' not cleared afterwards, whether the reply is an ACK or not.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String

            '条件
            sSendMsg = String.Format("<AppReqExitDeviceLock>" _
                                    & "<OperatorInfo>" _
                                    & "<AuthKey>{0}</AuthKey>" _
                                    & "</OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "</AppReqExitDeviceLock>", _
                                    Me.m_AuthKey, Me.m_LockKey)

            ' The message is built outside the Try. String.Format turns Nothing arguments into
            ' empty text rather than throwing, so an unset key gives an empty LockKey element.
            Dim ret As String

            ' Neither the request nor the reply is written to the XML log in this method.
            Try
                'データ送信
                ret = m_Req.Request("AppReqExitDeviceLock", nPort, nSSLPort, sSendMsg)
                'データ応答
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("ExitDeviceLock", True)
                Else
                    ' A NACK stores the fault and logs failure but does not call GetOpenApiError.
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception returns False without logging.
                Return False
            End Try
        End Function

#End Region

#Region " GetDeviceInfo "
        ''' <summary>
        ''' [AppReqGetDeviceInfo]SupportFunctionを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfo_SupportFunction() As Boolean
            ' Passes the object at
            ' DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction to
            ' SetSupportFunction, to be filled from the reply. This read needs no lock key, only
            ' the auth key.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String = _
                    String.Format("<AppReqGetDeviceInfo>" _
                                & "<RequestItem>SupportFunction</RequestItem>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "</AppReqGetDeviceInfo>", _
                                Me.m_AuthKey)

            Dim ret As String

            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", MaskAuthKeyForLog(sSendMsg))
                'データ送信
                ret = m_Req.Request("AppReqGetDeviceInfo", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' A False result from SetSupportFunction returns False without setting
                    ' m_Fault, calling GetOpenApiError or logging, so m_Fault can still describe
                    ' an earlier call. The empty Then branch lets success fall through to Return
                    ' True.
                    If CMessageUtility.SetSupportFunction(Me.m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                    Else
                        Return False
                    End If
                Else
                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    ' Only a NACK reply updates m_Fault and calls GetOpenApiError in this method.
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions, including a null link in the DeviceDataB02 path, return False
                ' without logging.
                Return False
            End Try
        End Function
        ''' <summary>
        ''' [AppReqGetDeviceInfo]ExtensionFunctionを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean

            '[GetSupportMessage]に存在しない場合は抜ける
            If m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") = False AndAlso _
                m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") = False Then
                ' The method runs only when the device lists AppReqGetEnableFunctionInfo or
                ' AppReqGetEnableFunctionInfo2. If neither name is present, nothing is sent and
                ' True is returned. m_SupportApiList has to exist here as in GetLogStatus, because
                ' this test is also outside the Try.
                Return True
            End If

            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String = _
                    String.Format("<AppReqGetDeviceInfo>" _
                                & "<RequestItem>ExtensionFunction</RequestItem>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "</AppReqGetDeviceInfo>", _
                                Me.m_AuthKey)

            Dim ret As String

            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", MaskAuthKeyForLog(sSendMsg))
                'データ送信
                ret = m_Req.Request("AppReqGetDeviceInfo", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' The parsed ExtensionFunction data goes into the DeviceDataB02 object. A
                    ' False result from the setter returns False with no fault or log, as in
                    ' GetDeviceInfo_SupportFunction.
                    If CMessageUtility.SetExtensionFunction(Me.m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then
                    Else
                        Return False
                    End If
                Else
                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' [AppReqGetDefaultSetting]Sendを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDefault_Send() As Boolean
            ' Reads the Send part of the default settings into
            ' DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob through
            ' SetDefaultSendJobSendConfiguration. Unlike the two checks above, it sends without
            ' consulting m_SupportApiList.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String = _
                    String.Format("<AppReqGetDefaultSetting>" _
                                & "<RequestItem>Send</RequestItem>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "</AppReqGetDefaultSetting>", _
                                Me.m_AuthKey)

            Dim ret As String

            Try
                myLogger.XmlLog("GetDefault_Send_In", MaskAuthKeyForLog(sSendMsg))
                'データ送信
                ret = m_Req.Request("AppReqGetDefaultSetting", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("GetDefault_Send_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' A False result from the setter returns False without touching m_Fault. Only
                    ' a NACK records a fault.
                    If CMessageUtility.SetDefaultSendJobSendConfiguration(Me.m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) Then
                    Else
                        Return False
                    End If
                Else
                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions return False without logging.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' [AppReqGetDeviceInfo]Optionを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfo_Option() As Boolean
            ' Reads the Option item of AppReqGetDeviceInfo and passes the reply to SetOption to
            ' fill DeviceDetailInfo.LoadingOption in DeviceDataB02.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String = _
                    String.Format("<AppReqGetDeviceInfo>" _
                                & "<RequestItem>Option</RequestItem>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "</AppReqGetDeviceInfo>", _
                                Me.m_AuthKey)

            Dim ret As String

            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", MaskAuthKeyForLog(sSendMsg))
                'データ送信
                ret = m_Req.Request("AppReqGetDeviceInfo", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("GetDeviceInfo_Option_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' The setter's result decides the outcome after an ACK. False here leaves
                    ' m_Fault unchanged.
                    If CMessageUtility.SetOption(Me.m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then
                    Else
                        Return False
                    End If
                Else
                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region " GetDeviceInfoDetail "
        ''' <summary>
        ''' [AppReqGetDeviceInfoDetail]MarketAreaを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean
            ' Reads the MarketArea item of AppReqGetDeviceInfoDetail into the DeviceGeneralInfo
            ' object in DeviceDataB02. That is the same object whose product name
            ' GetDeviceInfoDetail_System fills.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" _
                                & "<RequestItem>MarketArea</RequestItem>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "</AppReqGetDeviceInfoDetail>", _
                                Me.m_AuthKey)

            Dim ret As String

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", MaskAuthKeyForLog(sSendMsg))
                'データ送信
                ret = m_Req.Request("AppReqGetDeviceInfoDetail", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' SetMarketArea receives the reply from m_Response. A False result ends the
                    ' method with False and no fault record.
                    If CMessageUtility.SetMarketArea(Me.m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                    Else
                        Return False
                    End If
                Else
                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' [AppReqGetDeviceInfoDetail]Systemを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_System() As Boolean
            ' Reads the System item of AppReqGetDeviceInfoDetail and copies the parsed product
            ' name into m_ProductName as well as into DeviceDataB02.
            Dim nPort As Integer = 0
            Dim nSSLPort As Integer = 0
            Dim sSendMsg As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" _
                                & "<RequestItem>System</RequestItem>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "</AppReqGetDeviceInfoDetail>", _
                                Me.m_AuthKey)

            Dim ret As String

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", MaskAuthKeyForLog(sSendMsg))
                'データ送信
                ret = m_Req.Request("AppReqGetDeviceInfoDetail", nPort, nSSLPort, sSendMsg)
                'データ応答
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", ret)
                m_Response = ret

                '受信データがACK応答であるかを確認
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' m_ProductName is updated only when SetProductName reports success. After a
                    ' NACK, a setter failure or an exception, it keeps its previous value.
                    If CMessageUtility.SetProductName(Me.m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        ' 成功の場合
                        m_ProductName = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If
                Else
                    ' 失敗の場合
                    m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    ' On a NACK, m_Fault is replaced and GetOpenApiError is called. Neither the
                    ' NACK nor the success path writes a log entry in this method.
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions return False without logging and leave m_ProductName unchanged.
                Return False
            End Try
        End Function
#End Region
    End Class
End Namespace
