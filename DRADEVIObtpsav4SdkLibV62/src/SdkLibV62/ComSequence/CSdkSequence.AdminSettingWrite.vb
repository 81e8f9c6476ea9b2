' Exchanges settings with the device through AppReq XML messages. Each method builds a request
' string around m_AuthKey, adding m_LockKey for writes, sends it through m_Req.Request, logs both
' directions with myLogger.XmlLog and keeps the reply in m_Response. Write methods build their
' message bodies with CMessageUtility from m_targetDevice.DeviceData. Read methods parse
' acknowledged replies into m_targetDevice.DeviceDataB02. A reply that CMessageUtility.IsAck
' rejects is parsed into m_Fault and passed to GetOpenApiError, and exceptions raised while
' building, sending or parsing are mostly caught and turned into False. WriteTsiSetting compares
' DeviceData with DeviceDataB02 entry by entry and reports progress through NowExcutingStatus.
Imports System.Xml
Imports System.Security.Cryptography
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertInterface
Imports DRADEVIO.bt.psa.v4.DataConvertV23

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Api

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence


#Region " [シーケンス実行状態通知] "

        '************************************************************************************************
        ' Function   : Public Event NowExcutingStatus(ByVal currentActionName As String)
        ' Overview   : 実行中の動作を通知する
        ' Arg        : arg1 - String実行中の動作情報
        ' Return     : なし
        '************************************************************************************************
        Public Event NowExcutingStatus As NowExcutingStatusEventHandler

#End Region


#Region "Public"

        ''' <summary>
        ''' Sends the scan settings with RequestItem Scan. The body comes from a helper that
        ''' receives both the target's DeviceData scan object and its DeviceDataB02 counterpart, so
        ''' the message can depend on both.
        ''' </summary>
        Public Function WriteAbbrScanSetting() As Boolean
            ' Both request numbers stay 0 in every method of this file. The methods differ only in
            ' the request name and the XML they pass to m_Req.Request.
            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0
            Dim abbrScanSetting As String
            Dim xml As String
            Dim rtnXml As String
            Dim ItemName As String
            ItemName = "WriteAbbrScanSetting"

            ' A Nothing scan object counts as nothing to write, so the method succeeds without
            ' contacting the device.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If
            Try

                'RawData変換
                abbrScanSetting = CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)

                ' An empty body from the helper also means no request is made. The call still
                ' reports success, so WriteAdminData treats the scan block as written.
                If abbrScanSetting.Length = 0 Then
                    Return True
                End If

                'XMLメッセージ生成
                xml = (("<AppReqSetDevicePermanentSetting>" _
                        + "<RequestItem>Scan</RequestItem>" _
                        + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                        + "<LockKey>" + m_LockKey + "</LockKey>" _
                        + abbrScanSetting) _
                        + "</AppReqSetDevicePermanentSetting>")

                ' ItemName with _In and _Out suffixes keys the two XML log entries. Me.log below
                ' uses its own literal names instead.
                myLogger.XmlLog(ItemName + "_In", xml)
                'データの送信
                rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog(ItemName + "_Out", rtnXml)
                ' m_Response keeps the raw reply whether or not it is an acknowledgement.
                m_Response = rtnXml
                ' For a reply that is not an acknowledgement, the fault is parsed into m_Fault and
                ' GetOpenApiError runs before False is returned. When this method is called from
                ' WriteAdminData, that caller sets LastError afterwards.
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    ' 正常終了の場合
                    Me.log("WriteScanSetting", True)
                Else
                    ' エラー応答の場合（内容はm_Faultに設定）
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteScanSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WriteScanSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the same envelope as the scan write, with RequestItem Fax. The helper also receives
        ''' IsMonoMachine. Unlike the scan write, the body is sent whatever its length.
        ''' </summary>
        Public Function WriteFaxSetting() As Boolean
            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0
            Dim messageHeader As String
            Dim xml As String
            Dim rtnXml As String
            Dim ItemName As String
            ItemName = "WriteFaxSetting"

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If
            Try

                'RawData変換
                messageHeader = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, m_targetDevice.IsMonoMachine)

                'XMLメッセージ生成
                xml = (("<AppReqSetDevicePermanentSetting>" _
                        + "<RequestItem>Fax</RequestItem>" _
                        + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                        + "<LockKey>" + m_LockKey + "</LockKey>" _
                        + messageHeader) _
                        + "</AppReqSetDevicePermanentSetting>")

                myLogger.XmlLog(ItemName + "_In", xml)
                'データの送信
                rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog(ItemName + "_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    ' 正常終了の場合
                    Me.log("WriteFaxSetting", True)
                Else
                    ' エラー応答の場合（内容はm_Faultに設定）
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteFaxSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WriteFaxSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Follows the same guard, envelope, acknowledgement and logging steps with RequestItem
        ''' CommonPaperHandling. The body is built from the target's DeviceData object alone.
        ''' </summary>
        Public Function WriteCommonPaperHandlingSetting() As Boolean
            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0
            Dim commonPaperHandlingSetting As String
            Dim xml As String
            Dim rtnXml As String
            Dim ItemName As String
            ItemName = "WriteCommonPaperHandlingSetting"

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling Is Nothing Then
                Return True
            End If
            Try


                'RawData変換
                commonPaperHandlingSetting = CMessageUtility.GetPermanentSettingCommonPaperHandlingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling, m_MessageNamespace)

                'XMLメッセージ生成
                xml = (("<AppReqSetDevicePermanentSetting>" _
                        + "<RequestItem>CommonPaperHandling</RequestItem>" _
                        + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                        + "<LockKey>" + m_LockKey + "</LockKey>" _
                        + commonPaperHandlingSetting) _
                        + "</AppReqSetDevicePermanentSetting>")

                myLogger.XmlLog(ItemName + "_In", xml)
                'データの送信
                rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog(ItemName + "_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    ' 正常終了の場合
                    Me.log("WriteCommonPaperHandlingSetting", True)
                Else
                    ' エラー応答の場合（内容はm_Faultに設定）
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteCommonPaperHandlingSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WriteCommonPaperHandlingSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The power write follows the same pattern with RequestItem Power. A Nothing Power object
        ''' returns True without a request.
        ''' </summary>
        Public Function WritePowerSetting() As Boolean
            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0
            Dim powerSetting As String
            Dim xml As String
            Dim rtnXml As String
            Dim ItemName As String = "WritePowerSetting"

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If
            Try


                'RawData変換
                powerSetting = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)

                'XMLメッセージ生成
                xml = (("<AppReqSetDevicePermanentSetting>" _
                        + "<RequestItem>Power</RequestItem>" _
                        + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                        + "<LockKey>" + m_LockKey + "</LockKey>" _
                        + powerSetting) _
                        + "</AppReqSetDevicePermanentSetting>")

                myLogger.XmlLog(ItemName + "_In", xml)
                'データの送信
                rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog(ItemName + "_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    ' 正常終了の場合
                    Me.log("WritePowerSetting", True)
                Else
                    ' エラー応答の場合（内容はm_Faultに設定）
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WritePowerSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WritePowerSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the firmware version with RequestItem Version. Like every read in this file, it
        ''' carries only the AuthKey and no LockKey.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean

            Dim xml As String
            xml = "<AppReqGetDeviceInfoDetail><RequestItem>Version</RequestItem><OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", xml)
                Dim rtnXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqCategory, reqItem, xml)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", rtnXml)
                m_Response = rtnXml
                ' On an acknowledged reply, SetFwVersion fills the DeviceDataB02 general info. If
                ' that parse reports failure, the method returns False without setting m_Fault.
                ' m_ProductName is refreshed only after a successful parse, from the object just
                ' filled.
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    '成功
                    If (CMessageUtility.SetFwVersion(rtnXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = False) Then
                        Return False
                    End If

                    'ProductName取得
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    ' エラー応答の場合(内容はm_Faultに設定)
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads RequestItem Sensor and hands an acknowledged reply to SetSensorColorSpace for the
        ''' DeviceDataB02 detail info. The method returns True after that call unless it throws.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean

            Dim xml As String
            xml = "<AppReqGetDeviceInfoDetail><RequestItem>Sensor</RequestItem><OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", xml)
                Dim rtnXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqCategory, reqItem, xml)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    '成功
                    CMessageUtility.SetSensorColorSpace(rtnXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    ' エラー応答の場合(内容はm_Faultに設定)
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads RequestItem WebDav and passes an acknowledged reply to SetWebDavSettingEnable,
        ''' which fills the DeviceDataB02 network setting. The result is True whatever that call
        ''' returns, unless it throws.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean

            Dim xml As String
            xml = "<AppReqGetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", xml)
                Dim rtnXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqCategory, reqItem, xml)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    '成功
                    CMessageUtility.SetWebDavSettingEnable(rtnXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' エラー応答の場合(内容はm_Faultに設定)
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False

            End Try

        End Function

        '************************************************************************************************
        ' Function   : Public Function GetAdminPermanentSetting() As Boolean
        ' Overview   : Admin永続設定を取得する
        ' Arg        : なし
        ' Return     : Boolean - True:成功 False:失敗
        '************************************************************************************************
        Public Function GetAdminPermanentSetting() As Boolean

            '取得用のXML文字列を作る
            Dim xml As String
            ' In this envelope OperatorInfo comes before RequestItem, and there is no LockKey
            ' because this is a read.
            xml = "<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                    & "<RequestItem>Admin</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>"

            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0


            Try
                ' データの送信

                myLogger.XmlLog("GetAdminPermanentSetting_In", xml)
                Dim rtnXml As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", rtnXml)
                m_Response = rtnXml
                ' If SetAdminPermanentSetting cannot apply the reply to the DeviceDataB02 admin
                ' object, the method returns False with no log entry and no LastError.
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    ' 正常終了の場合
                    'XMLの解釈と返り値の整形
                    If Not CMessageUtility.SetAdminPermanentSetting(rtnXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        ' 失敗の場合
                        Return False
                    End If
                    Me.log("GetAdminPermanentSetting", True)
                Else
                    ' エラー応答の場合（内容はm_Faultに設定）
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetAdminPermanentSetting", False)
                    ' LastError is set to GETCONFIG after GetOpenApiError has run, so GETCONFIG is
                    ' the value left for an error reply.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("GetAdminPermanentSetting", False)
                Return False
            End Try

        End Function

        '************************************************************************************************
        ' Function   : Public Function GetDevicePermanentSetting_Security() As Boolean
        ' Overview   : デバイスSecurity永続設定を取得する
        ' Arg        : None
        ' Return     : Boolean - True:成功 False:失敗
        '************************************************************************************************
        Public Function GetDevicePermanentSetting_Security() As Boolean

            ' Reads the Security block into DeviceDataB02. A parse failure and an error reply both
            ' return False, but only the error reply fills m_Fault.
            Dim xml As String
            xml = "<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                    & "<RequestItem>Security</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>"

            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0

            Try
                ' データの送信

                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", xml)
                Dim rtnXml As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    '成功
                    If Not CMessageUtility.SetSecuritySetting(rtnXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        Return False
                    End If
                Else
                    ' エラー応答の場合(内容はm_Faultに設定)
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        '************************************************************************************************
        ' Function   : Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
        ' Overview   : デバイスライセンス使用情報永続設定を取得する
        ' Arg        : None
        ' Return     : Boolean - True:成功 False:失敗
        ' NOTE       : 
        '   OpenAPIの取得仕様変更に伴う対応(2015/10) -> OpenApi1.6 から有効 
        '************************************************************************************************
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
            ' Without licence reference support the read is skipped and reported as success. Its
            ' result therefore does not tell a skipped read from a completed one.
            If Not IsSupportReferLicence() Then
                Return True
            End If

            Dim xml As String
            xml = "<AppReqGetDevicePermanentSetting>" _
                & "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                    & "<RequestItem>ReferLicence</RequestItem>" _
                & "</AppReqGetDevicePermanentSetting>"

            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0

            ' NoData receives the parse result below but does not change what the method returns.
            Dim NoData As Integer

            Try
                ' データの送信
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", xml)
                Dim rtnXml As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", rtnXml)
                m_Response = rtnXml

                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    '成功
                    '毎回ReferLicenceSettingインスタンスを更新する
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New CReferLicenceSetting

                    NoData = CMessageUtility.SetReferLicenceSetting(rtnXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' エラー応答の場合(内容はm_Faultに設定)
                    Try
                        m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex2 As Exception
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If
                ' An error reply also reaches this line, so this read returns True for it as well.
                ' Only an exception outside the inner Try yields False.
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        '************************************************************************************************
        ' Function   : Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
        ' Overview   : デバイスライセンス使用情報永続設定を設定する
        ' Arg        : なし
        ' Return     : Boolean - True:成功 False:失敗
        ' NOTE       : 
        ' OpenAPIの取得仕様変更に伴う対応(2015/10) -> OpenApi1.6 から有効
        '************************************************************************************************
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            ' Like the read, the write is skipped and reported as successful on devices without
            ' licence reference support.
            If Not IsSupportReferLicence() Then
                Return True
            End If

            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0
            Dim referLicenceSetting As String
            Dim xml As String
            Dim rtnXml As String

            ' Three guards each return True without a request: no licence object, a group list
            ' that is Nothing, or a group list with zero entries.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing) Then
                Return True
            End If
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing) Then
                '取得してない
                Return True
            End If
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0) Then
                '上記分岐で取得はしてるが、１つも取得できなかった。
                Return True
            End If

            Try
                'RawData変換
                referLicenceSetting = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)

                'XMLメッセージ生成
                xml = ("<AppReqSetDevicePermanentSetting>" _
                        + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                        + "<LockKey>" + m_LockKey + "</LockKey>" _
                        + "<RequestItem>ReferLicence</RequestItem>" _
                       + referLicenceSetting) _
                       + "</AppReqSetDevicePermanentSetting>"

                'データの送信
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", xml)
                ' Unlike the other writes in this file, this envelope puts RequestItem after the
                ' LockKey.
                rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    ' 正常終了の場合
                    Me.log("WriteReferLicenceSetting", True)
                Else
                    ' エラー応答の場合（内容はm_Faultに設定）
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteReferLicenceSetting", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("WriteReferLicenceSetting", False)
                Return False
            End Try

            ' This success return is reached only when the reply was acknowledged; every other
            ' path has already returned False inside the Try.
            Return True
        End Function

        ''' <summary>
        ''' The weekly timer write follows the same pattern with RequestItem WeeklyTimer, built only
        ''' from the target's DeviceData weekly timer.
        ''' </summary>
        Public Function WriteWeeklyTimerSetting() As Boolean
            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0
            Dim weeklyTimerSetting As String
            Dim xml As String
            Dim rtnXml As String
            Dim ItemName As String
            ItemName = "WriteWeeklyTimerSetting"

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If
            Try


                'RawData変換
                weeklyTimerSetting = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)

                'XMLメッセージ生成
                xml = (("<AppReqSetDevicePermanentSetting>" _
                        + "<RequestItem>WeeklyTimer</RequestItem>" _
                        + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                        + "<LockKey>" + m_LockKey + "</LockKey>" _
                        + weeklyTimerSetting) _
                        + "</AppReqSetDevicePermanentSetting>")

                myLogger.XmlLog(ItemName + "_In", xml)
                'データの送信
                rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                myLogger.XmlLog(ItemName + "_Out", rtnXml)
                m_Response = rtnXml
                If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                    ' 正常終了の場合
                    Me.log("WriteWeeklyTimerSetting", True)
                Else
                    ' エラー応答の場合（内容はm_Faultに設定）
                    m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteWeeklyTimerSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WriteWeeklyTimerSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes TSI entries with one request per changed entry, in two passes. The first pass
        ''' covers the main TsiList and the second covers TsiConfiguration2.TsiList. Each pass
        ''' compares entries by position with the matching DeviceDataB02 list.
        ''' </summary>
        Public Function WriteTsiSetting() As Boolean
            Dim reqCategory As Integer = 0
            Dim reqItem As Integer = 0
            Dim TsiSetting As String
            Dim xml As String
            Dim rtnXml As String
            Dim ItemName As String
            Dim i As Integer
            ItemName = "WriteTsiSetting"

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            ' The progress text and total are built before the Try. A Nothing TsiList therefore
            ' throws NullReferenceException to the caller instead of returning False.
            Dim resmsg = Logger.CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' totalcount holds a slash followed by the entry count, for example "/5" for five
            ' entries, and is appended after the 1-based position of the entry being sent.
            Dim totalcount = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count

            Try

                ' The DeviceDataB02 entry is read at the same index, so that list needs at least
                ' as many entries as the DeviceData list.
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1

                    '一つだけ比較しているが、機器はtsi件数分の全リストを更新しているため状態の再現には問題なし
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i)) = False Then
                        ' The status event fires only for entries being sent, and it carries the
                        ' position, not a running count. For example, with five entries where only
                        ' indexes 1 and 3 differ, the messages end in 2/5 and 4/5.
                        RaiseEvent NowExcutingStatus(resmsg & CStr(i + 1) & totalcount)
                        'RawData変換
                        TsiSetting = CMessageUtility.GetTsiSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i), m_MessageNamespace)

                        'XMLメッセージ生成
                        xml = (("<AppReqSetDevicePermanentSetting>" _
                                + "<RequestItem>Tsi</RequestItem>" _
                                + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                                + "<LockKey>" + m_LockKey + "</LockKey>" _
                                + TsiSetting) _
                                + "</AppReqSetDevicePermanentSetting>")

                        myLogger.XmlLog(ItemName + "_In", xml)
                        'データの送信
                        rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                        myLogger.XmlLog(ItemName + "_Out", rtnXml)
                        m_Response = rtnXml
                        If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                            ' 正常終了の場合
                            Me.log("WriteTsiSetting", True)
                        Else
                            ' エラー応答の場合（内容はm_Faultに設定）
                            m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                            Me.GetOpenApiError()
                            Me.log("WriteTsiSetting", False)
                            ' The first rejected entry stops the whole method. Entries sent before
                            ' it stay written, and the second pass does not run.
                            Return False
                        End If
                    End If
                Next

                ' The second pass restarts the numbering with the TsiConfiguration2 count and
                ' builds its bodies with GetTsi2SettingMessage, but still sends RequestItem Tsi. A
                ' Nothing TsiConfiguration2 throws here inside the Try, so the method returns
                ' False after the first pass has already sent its entries.
                totalcount = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    '一つだけ比較しているが、機器はtsi件数分の全リストを更新しているため状態の再現には問題なし
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i)) = False Then
                        RaiseEvent NowExcutingStatus(resmsg & CStr(i + 1) & totalcount)
                        'RawData変換
                        TsiSetting = CMessageUtility.GetTsi2SettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i), m_MessageNamespace)

                        'XMLメッセージ生成
                        xml = (("<AppReqSetDevicePermanentSetting>" _
                                + "<RequestItem>Tsi</RequestItem>" _
                                + "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" _
                                + "<LockKey>" + m_LockKey + "</LockKey>" _
                                + TsiSetting) _
                                + "</AppReqSetDevicePermanentSetting>")

                        myLogger.XmlLog(ItemName + "_In", xml)
                        'データの送信
                        rtnXml = m_Req.Request("AppReqSetDevicePermanentSetting", reqCategory, reqItem, xml)
                        myLogger.XmlLog(ItemName + "_Out", rtnXml)
                        m_Response = rtnXml
                        If CMessageUtility.IsAck(rtnXml, m_MessageNamespace) Then
                            ' 正常終了の場合
                            Me.log("WriteTsiSetting", True)
                        Else
                            ' エラー応答の場合（内容はm_Faultに設定）
                            m_Fault = CMessageUtility.GetFault(rtnXml, m_MessageNamespace)
                            Me.GetOpenApiError()
                            Me.log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If
                Next

                ' True when both passes finish, including the case where no entry differs and no
                ' request is sent.
                Return True
            Catch ex As Exception
                Me.log("WriteTsiSetting", False)
                Return False
            End Try
        End Function


#End Region


    End Class

End Namespace
