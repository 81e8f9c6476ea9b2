' Sends a device's system-detail query and a series of permanent-setting, application-list, group
' and icon writes to the device as XML request messages through m_Req, with one request per public
' method. Most methods first check whether the relevant part of m_targetDevice.DeviceData holds
' anything to send, and return True without any traffic when it does not. Otherwise
' CMessageUtility renders the payload and the method wraps it in an envelope with m_AuthKey, plus
' m_LockKey for writes. The method then logs the request with keys masked, sends it, and stores
' the raw reply in m_Response. On a non-ack reply it fills m_Fault and calls GetOpenApiError. Icon
' writes also create a temporary attachment file under m_DataFolder, which a Finally block
' removes, and exceptions caught inside each Try become a False result.
Imports System.Threading
Imports System.IO
Imports System.Security.Cryptography

Imports DRADEVIO.bt.psa.v4.SdkLibV74.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV74.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "フィールド"


#End Region

#Region "ログ出力用"

        ''' <summary>
        ''' ログ出力用に認証鍵とロックキーを伏字にする
        ''' </summary>
        Private Function MaskLogKeys(ByVal message As String) As String
            ' Null or empty input comes back unchanged, so callers can pass any message without a
            ' check.
            If String.IsNullOrEmpty(message) Then
                Return message
            End If
            Dim masked As String = message
            ' Only a complete element holding the current key value is replaced, so the key text
            ' itself never reaches the log. When the key field is empty, that replacement is
            ' skipped.
            If Not String.IsNullOrEmpty(m_AuthKey) Then
                masked = masked.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>")
            End If
            If Not String.IsNullOrEmpty(m_LockKey) Then
                masked = masked.Replace("<LockKey>" & m_LockKey & "</LockKey>", "<LockKey>****</LockKey>")
            End If
            Return masked
        End Function

#End Region

#Region "調査項目_詳細_システム"

        ''' <summary>システムの詳細情報を取得し、製品名を設定する</summary>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_System() As Boolean
            ' Stays False if an exception is caught, and becomes True only after an ack reply
            ' whose product name was parsed.
            Dim ret As Boolean = False

            ' This read request carries only the auth key and no LockKey element, unlike the write
            ' requests below.
            Dim RequestMessage As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                & "<RequestItem>System</RequestItem>" _
                & "<OperatorInfo>" _
                & "<AuthKey>{0}</AuthKey>" _
                & "</OperatorInfo>" _
                & "</AppReqGetDeviceInfoDetail>", m_AuthKey)


            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            Try

                ' Only the request is masked, because it is the message this method built with the
                ' keys embedded.
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", MaskLogKeys(RequestMessage))

                retMessage = m_Req.Request("AppReqGetDeviceInfoDetail", flag, timeout, RequestMessage)

                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", retMessage)

                ' m_Response is overwritten on every call, so after any method returns it holds
                ' that method's reply, whether it was an ack or a fault.
                m_Response = retMessage

                ' SetProductName writes into the DeviceDataB02 general info, not DeviceData, so
                ' that copy reflects what the device reported.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    ' 製品名の取得
                    If CMessageUtility.SetProductName(retMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = True Then
                        ' m_ProductName is updated only when the parse succeeded. On failure it
                        ' keeps whatever value it had before.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        ' This failure path leaves m_Fault untouched and does not call
                        ' GetOpenApiError, so m_Fault may still describe an earlier request.
                        Return False
                    End If
                Else
                    ' GetOpenApiError takes no arguments and runs only after m_Fault and
                    ' m_Response hold this reply, so any state it reads from them refers to this
                    ' request.
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                ret = True
            Catch ex As Exception
                ' Unlike the write methods, this path makes no log call, so an exception here
                ' leaves no success/failure entry.
                ret = False
            End Try

            Return ret
        End Function

#End Region

#Region "可変項目_パーマネント_管理者"

        ''' <summary>
        ''' パーマネントセットで管理者設定を書き込む
        ''' </summary>
        Public Function WriteAdminPermanentSetting() As Boolean

            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                ' A Nothing admin section means nothing to write, and the method reports success
                ' without contacting the device.
                Return True
            End If

            Dim RequestMessage As String
            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            ' The S/MIME IsCondition flag from the network settings is passed in so the rendered
            ' admin payload can depend on it. The network path must therefore be non-null whenever
            ' Admin is set.
            Try
                ' デバイスへ送信するSOAP文字列の取得
                RequestMessage = _
                    CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, _
                                                                   m_MessageNamespace, _
                                                                   m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)

                ' The rendered payload is inserted after OperatorInfo and LockKey. RequestItem
                ' Admin selects which permanent section the AppReqSetDevicePermanentSetting
                ' request applies to.
                RequestMessage = String.Format("<AppReqSetDevicePermanentSetting>" _
                    & "<RequestItem>Admin</RequestItem>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "{2}" _
                    & "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, RequestMessage)

                ' The request is logged after masking, so neither key is written to the log in
                ' clear.
                myLogger.XmlLog("WriteAdminPermanentSetting_In", MaskLogKeys(RequestMessage))

                ' The first argument names the request type and must match the root element of
                ' RequestMessage. flag and timeout are passed as 0 unchanged.
                retMessage = m_Req.Request("AppReqSetDevicePermanentSetting", flag, timeout, RequestMessage)

                myLogger.XmlLog("WriteAdminPermanentSetting_Out", retMessage)

                m_Response = retMessage

                ' An ack is the only success condition. Any other reply is treated as a
                ' device-side fault.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If

                ' True here means the device acknowledged the write.
                Return True

            Catch ex As Exception
                ' Exceptions from rendering, sending or parsing are all reported only as False,
                ' with no detail kept in m_Fault.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try

        End Function

#End Region

#Region "可変項目_パーマネント_デバイス共通"

        ''' <summary>
        ''' パーマネントセットでデバイス共通設定を書き込む
        ''' </summary>
        Public Function WriteSystemSetting() As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
                ' Same rule as the admin write: a Nothing system section is treated as already
                ' done.
                Return True
            End If

            Dim RequestMessage As String
            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            ' Unlike the admin payload, the system payload depends only on the setting object and
            ' the message namespace.
            Try
                ' デバイスへ送信するSOAP文字列の取得
                RequestMessage = _
                    CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, _
                                                                    m_MessageNamespace)

                ' RequestItem System shares the AppReqSetDevicePermanentSetting request type with
                ' the admin and panel writes; only this element tells them apart.
                RequestMessage = String.Format("<AppReqSetDevicePermanentSetting>" _
                    & "<RequestItem>System</RequestItem>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "{2}" _
                    & "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, RequestMessage)

                ' The log tag names this method, so each of the shared-request writes can be found
                ' separately in the log.
                myLogger.XmlLog("WriteSystemSetting_In", MaskLogKeys(RequestMessage))

                retMessage = m_Req.Request("AppReqSetDevicePermanentSetting", flag, timeout, RequestMessage)

                myLogger.XmlLog("WriteSystemSetting_Out", retMessage)

                m_Response = retMessage

                ' The reply handling is the same as in WriteAdminPermanentSetting: ack logs
                ' success, anything else records the fault and returns False.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WriteSystemSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteSystemSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception, including one from CMessageUtility while rendering, ends here as
                ' False.
                log("WriteSystemSetting", False)
                Return False
            End Try

        End Function

#End Region

#Region "可変項目_パーマネント_操作部パネル"

        ''' <summary>
        ''' パーマネントセットで操作部パネル設定を書き込む
        ''' </summary>
        Public Function WritePanelSetting() As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then
                ' A Nothing panel section skips the write. The later OpenAPI and top-menu methods
                ' read under Panel and are guarded differently.
                Return True
            End If

            Dim RequestMessage As String
            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            ' PanelSizeInDouble from the device's SupportFunction and the whole target device are
            ' handed to the renderer, so the panel payload can vary with the device model and
            ' panel size.
            Try
                ' デバイスへ送信するSOAP文字列の取得
                RequestMessage = _
                    CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, _
                                                                    m_MessageNamespace, _
                                                                    m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.PanelSizeInDouble, m_targetDevice)

                ' RequestItem Panel selects the panel section within the shared permanent-setting
                ' request.
                RequestMessage = String.Format("<AppReqSetDevicePermanentSetting>" _
                    & "<RequestItem>Panel</RequestItem>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "{2}" _
                    & "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, RequestMessage)

                myLogger.XmlLog("WritePanelSetting_In", MaskLogKeys(RequestMessage))

                ' The response is handled the same way as in the other permanent writes.
                retMessage = m_Req.Request("AppReqSetDevicePermanentSetting", flag, timeout, RequestMessage)

                myLogger.XmlLog("WritePanelSetting_Out", retMessage)

                m_Response = retMessage

                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WritePanelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePanelSetting", False)
                    Return False
                End If

                ' Reached only after an ack, with m_Response holding the reply.
                Return True

            Catch ex As Exception
                log("WritePanelSetting", False)
                Return False
            End Try

        End Function

#End Region

#Region "可変項目_パーマネント_アプリケーション等"

        ''' <summary>
        ''' パーマネントセットでデバイス上に登録済のアプリケーション情報を書き込む
        ''' </summary>
        Public Function WriteOpenapiAppList() As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                ' This guard runs before the Try and dereferences Panel and OpenapiAppSetting, so
                ' both must be non-null when the method is called; only a Nothing list is treated
                ' as nothing to write.
                Return True
            End If

            Dim RequestMessage As String
            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            ' GetOpenapiAppList renders the whole application list into one payload, so every
            ' entry is sent in a single request.
            Try
                ' デバイスへ送信するSOAP文字列の取得
                RequestMessage = _
                    CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, m_MessageNamespace)

                ' This uses the AppReqSetOpenapiAppSetting request rather than the
                ' permanent-setting one. ApplicationList App tells the device the payload is the
                ' application list and not the group list.
                RequestMessage = String.Format("<AppReqSetOpenapiAppSetting>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "<ApplicationList>App</ApplicationList>" _
                    & "{2}" _
                    & "</AppReqSetOpenapiAppSetting>", m_AuthKey, m_LockKey, RequestMessage)

                ' Masked the same way as the permanent writes, because this envelope also embeds
                ' both keys.
                myLogger.XmlLog("WriteOpenapiAppList_In", MaskLogKeys(RequestMessage))

                retMessage = m_Req.Request("AppReqSetOpenapiAppSetting", flag, timeout, RequestMessage)

                myLogger.XmlLog("WriteOpenapiAppList_Out", retMessage)

                m_Response = retMessage

                ' On success, m_Response keeps the ack for the caller to inspect.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WriteOpenapiAppList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppList", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions from rendering the list or from the transport both end here as False.
                log("WriteOpenapiAppList", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' パーマネントセットでアイコンが登録されていないアプリケーションのアイコンを削除する
        ''' App一覧にデータがあった場合、（[0]のデータのみを扱う）
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_App() As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                ' With no application list there is no icon state to reconcile, so the call
                ' succeeds without a request.
                Return True
            End If
            ' アイコンが登録済であれば、削除不要のため正常な動きと見なす
            ' 先頭のカテゴリのみ処理する
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = True Then
                ' Only element 0 is examined, so the list must hold at least one entry. When that
                ' entry has an icon registered, there is nothing to delete, and
                ' WriteOpenapiAppIcon_App handles it instead.
                Return True
            End If

            ' デバイスへ送信するSOAP文字列の取得
            Dim RequestMessage As String = _
                String.Format("<AppReqDeleteOpenapiAppIcon>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "<ApplicationList>App</ApplicationList>" _
                    & "</AppReqDeleteOpenapiAppIcon>", m_AuthKey, m_LockKey)

            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            ' The request string above is built outside the Try. It needs only the two keys, and
            ' String.Format with these arguments has nothing to fail on.
            Try

                myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", MaskLogKeys(RequestMessage))

                ' The delete request carries no payload beyond ApplicationList App, so the device
                ' removes the icon for the application list as a whole.
                retMessage = m_Req.Request("AppReqDeleteOpenapiAppIcon", flag, timeout, RequestMessage)

                myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", retMessage)

                m_Response = retMessage

                ' The ack check mirrors the write methods, so a caller can treat delete and write
                ' results the same way.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("DeleteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteOpenapiAppIcon_App", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception leaves m_Response holding whatever the last completed request
                ' stored.
                log("DeleteOpenapiAppIcon_App", False)
                Return False
            End Try


        End Function

        ''' <summary>
        ''' パーマネントセットでアイコンが登録済の場合、アイコンを書き込む
        ''' App一覧にデータがあった場合、（[0]のデータのみを扱う）
        ''' </summary>
        Public Function WriteOpenapiAppIcon_App() As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                ' Together with the IsIconRegistration check below, this is the mirror of
                ' DeleteOpenapiAppIcon_App. For a given element 0, at most one of the two sends a
                ' request.
                Return True
            End If
            ' 書き込みアイコンが未設定であれば、正常な動きと見なす
            ' 先頭のカテゴリのみ処理する
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                ' When no icon is registered there is nothing to upload, and the call counts as
                ' success.
                Return True
            End If

            ' デバイスへ送信するSOAP文字列の取得
            Dim RequestMessage As String

            ' The name starts empty so the Finally block can tell whether a temporary file name
            ' was ever built, and skip the delete if it was not.
            Dim strOpenapiAppIconUpload As String = ""
            ' The same size value goes to MakeAttachDataFile_IconData and into the FileSize
            ' element, so the declared size matches the attachment written for the request.
            Dim myFileSize As Integer = 15414

            Try
                ' The name is plain concatenation, so m_DataFolder must end with a path separator.
                ' With a folder of C:\data\ and a random value of 12345, the file is
                ' C:\data\Icontemp_App_12345.bin; the random suffix keeps concurrent uploads
                ' apart.
                strOpenapiAppIconUpload = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                ' The IconData of element 0 is written to the temporary file before the request is
                ' sent, because the transport reads the attachment from that path.
                CMessageUtility.MakeAttachDataFile_IconData(strOpenapiAppIconUpload, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, myFileSize)

                '添付ファイル構造で送信する場合の例：15,414
                RequestMessage = String.Format("<AppReqSetOpenapiAppIcon>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "<ApplicationList>App</ApplicationList>" _
                    & "<FileSize>{2}</FileSize>" _
                    & "</AppReqSetOpenapiAppIcon>", m_AuthKey, m_LockKey, myFileSize)

                Dim retMessage As String
                Dim flag As Integer = 0
                Dim timeout As Integer = 0

                myLogger.XmlLog("WriteOpenapiAppIcon_App_In", MaskLogKeys(RequestMessage))

                ' This overload also takes the attachment path and a True flag, so the icon bytes
                ' travel with the request instead of inside the XML.
                retMessage = m_Req.Request("AppReqSetOpenapiAppIcon", flag, timeout, RequestMessage, strOpenapiAppIconUpload, True)

                myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", retMessage)

                m_Response = retMessage

                ' The reply is checked the same way as for the XML-only writes; the attachment
                ' changes only how the request is sent.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WriteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_App", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' On any failure the Finally block below still runs, so the temporary file is
                ' removed on both the success and failure paths.
                log("WriteOpenapiAppIcon_App", False)
                Return False
            Finally
                ' The temporary file is deleted only if a name was built and the file exists.
                ' Errors from the delete are swallowed so that cleanup never changes the method's
                ' result.
                If strOpenapiAppIconUpload IsNot Nothing AndAlso ("".Equals(strOpenapiAppIconUpload) = False) Then
                    If File.Exists(strOpenapiAppIconUpload) Then
                        Try
                            File.Delete(strOpenapiAppIconUpload)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
        End Function

        ''' <summary>
        ''' パーマネントセットでグループ一覧を書き込む
        ''' </summary>
        Public Function WriteOpenapiAppGroupList() As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then
                ' A Nothing group list means no groups to write, and the call succeeds without a
                ' request.
                Return True
            End If

            Dim RequestMessage As String
            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            ' GetOpenapiAppGroup renders every group in the list into one payload.
            Try
                ' デバイスへ送信するSOAP文字列の取得
                RequestMessage = _
                    CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, m_MessageNamespace)

                ' Same request type as WriteOpenapiAppList; ApplicationList Group selects the
                ' group list instead of the application list.
                RequestMessage = String.Format("<AppReqSetOpenapiAppSetting>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "<ApplicationList>Group</ApplicationList>" _
                    & "{2}" _
                    & "</AppReqSetOpenapiAppSetting>", m_AuthKey, m_LockKey, RequestMessage)

                myLogger.XmlLog("WriteOpenapiAppGroupList_In", MaskLogKeys(RequestMessage))

                ' The reply is handled the same way as for the application list write.
                retMessage = m_Req.Request("AppReqSetOpenapiAppSetting", flag, timeout, RequestMessage)

                myLogger.XmlLog("WriteOpenapiAppGroupList_Out", retMessage)

                m_Response = retMessage

                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Rendering or transport exceptions end here as False.
                log("WriteOpenapiAppGroupList", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' パーマネントセットでアイコンが登録済の場合、アイコンを書き込む
        ''' グループ一覧にデータがあった場合、（[sIndex-1]のデータのみを扱う）
        ''' </summary>
        ''' <param name="sIndex">パーマネントセットでアイコンの書き込みを行う対象のインデックス</param>
        Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Convert.ToInt32(sIndex) - 1) Is Nothing Then
                Return True
            End If
            ' 書き込みアイコンが未設定であれば、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Convert.ToInt32(sIndex) - 1).IsIconRegistration = False Then
                ' sIndex is 1-based, and both guards run outside the Try. A non-numeric string or
                ' an index beyond the list throws to the caller instead of returning False. A
                ' Nothing entry or an entry with no registered icon returns True with no request.
                Return True
            End If

            ' デバイスへ送信するSOAP文字列の取得
            Dim RequestMessage As String

            ' Starts empty so the Finally block skips deletion when no temporary file name was
            ' produced.
            Dim strOpenapiAppIconUpload As String = ""
            Dim myFileSize As Integer = 15414

            Try
                ' The temporary file uses the same Icontemp_App_ prefix as the application icon;
                ' the random suffix alone separates the two.
                strOpenapiAppIconUpload = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                ' For sIndex "3", the icon comes from element 2 of the group list, while the Index
                ' element below sends the original string "3". The device side therefore receives
                ' the 1-based number.
                CMessageUtility.MakeAttachDataFile_IconData(strOpenapiAppIconUpload, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Convert.ToInt32(sIndex) - 1).IconData, myFileSize)

                '添付ファイル構造で送信する場合の例：15,414,"49152.bin"
                RequestMessage = String.Format("<AppReqSetOpenapiAppIcon>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "<ApplicationList>Group</ApplicationList>" _
                    & "<OpenapiAppGroup>" _
                    & "<Index>{2}</Index>" _
                    & "</OpenapiAppGroup>" _
                    & "<FileSize>{3}</FileSize>" _
                    & "</AppReqSetOpenapiAppIcon>", m_AuthKey, m_LockKey, sIndex, myFileSize)

                Dim retMessage As String
                Dim flag As Integer = 0
                Dim timeout As Integer = 0

                myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", MaskLogKeys(RequestMessage))

                ' The attachment path and True flag are passed as in WriteOpenapiAppIcon_App, so
                ' the icon file is sent alongside the XML.
                retMessage = m_Req.Request("AppReqSetOpenapiAppIcon", flag, timeout, RequestMessage, strOpenapiAppIconUpload, True)

                myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", retMessage)

                m_Response = retMessage

                ' The reply is handled the same way as for every other request in this class.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WriteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_Group", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WriteOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' Cleanup matches the application icon method: the temp file is deleted when it
                ' exists, and delete errors are ignored.
                If strOpenapiAppIconUpload IsNot Nothing AndAlso ("".Equals(strOpenapiAppIconUpload) = False) Then
                    If File.Exists(strOpenapiAppIconUpload) Then
                        Try
                            File.Delete(strOpenapiAppIconUpload)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
        End Function

        ''' <summary>
        ''' パーマネントセットでアイコンが登録されていないグループのアイコンを削除する
        ''' グループ一覧にデータがあった場合、（[GroupIndex-1]のデータのみを扱う）
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Convert.ToInt32(GroupIndex) - 1) Is Nothing Then
                ' GroupIndex is 1-based like sIndex above, and these guards also sit outside the
                ' Try, so a bad index throws to the caller.
                Return True
            End If

            ' アイコンが登録済であれば、削除不要のため正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Convert.ToInt32(GroupIndex) - 1).IsIconRegistration = True Then
                ' A group whose icon is registered is left alone. Only groups without one get a
                ' delete request, which mirrors WriteOpenapiAppIcon_Group.
                Return True
            End If

            ' デバイスへ送信するSOAP文字列の取得
            Dim RequestMessage As String

            ' This delete request also carries a fixed FileSize of 15414 and the raw GroupIndex
            ' string inside OpenapiAppGroup, so "2" addresses the group the local list holds at
            ' element 1.
            RequestMessage = String.Format("<AppReqDeleteOpenapiAppIcon>" _
                                           & "<OperatorInfo>" _
                                           & "<AuthKey>{0}</AuthKey>" _
                                           & "</OperatorInfo>" _
                                           & "<LockKey>{1}</LockKey>" _
                                           & "<ApplicationList>Group</ApplicationList>" _
                                           & "<OpenapiAppGroup>" _
                                           & "<Index>{2}</Index>" _
                                           & "</OpenapiAppGroup>" _
                                           & "<FileSize>15414</FileSize>" _
                                           & "</AppReqDeleteOpenapiAppIcon>", m_AuthKey, m_LockKey, GroupIndex)

            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            Try

                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", MaskLogKeys(RequestMessage))

                ' Unlike the icon write, no attachment is sent; only the XML request goes out.
                retMessage = m_Req.Request("AppReqDeleteOpenapiAppIcon", flag, timeout, RequestMessage)

                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", retMessage)

                m_Response = retMessage

                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("DeleteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteOpenapiAppIcon_Group", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions from the transport or from reply parsing end here as False.
                log("DeleteOpenapiAppIcon_Group", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' パーマネントセットでアプリケーションのグループ所属情報を書き込む
        ''' </summary>
        Public Function WriteGroupAffiliationAppList() As Boolean
            ' 書き込むパーマネントデータが無ければ、正常な動きと見なす
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then
                ' A Nothing affiliation list means nothing to send, and the call succeeds. The
                ' guard dereferences Panel, so Panel must be non-null.
                Return True
            End If

            Dim RequestMessage As String
            Dim retMessage As String
            Dim flag As Integer = 0
            Dim timeout As Integer = 0

            Try
                ' デバイスへ送信するSOAP文字列の取得
                RequestMessage = _
                    CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, m_MessageNamespace)

                ' This request type has no RequestItem or ApplicationList element. The rendered
                ' affiliation payload follows the LockKey directly.
                RequestMessage = String.Format("<AppReqSetOpenapiAppGroupAffiliation>" _
                    & "<OperatorInfo>" _
                    & "<AuthKey>{0}</AuthKey>" _
                    & "</OperatorInfo>" _
                    & "<LockKey>{1}</LockKey>" _
                    & "{2}" _
                    & "</AppReqSetOpenapiAppGroupAffiliation>", m_AuthKey, m_LockKey, RequestMessage)

                myLogger.XmlLog("WriteGroupAffiliationAppList_In", MaskLogKeys(RequestMessage))

                ' The request-type name passed here must match the root element
                ' AppReqSetOpenapiAppGroupAffiliation.
                retMessage = m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", flag, timeout, RequestMessage)

                myLogger.XmlLog("WriteGroupAffiliationAppList_Out", retMessage)

                m_Response = retMessage

                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

                ' True only after the device acknowledged the affiliation write.
                Return True

            Catch ex As Exception
                log("WriteOpenapiAppGroupList", False)
                Return False
            End Try
        End Function

#End Region

#Region "可変項目_パーマネント_パネルトップメニュー表示順"

        ''' <summary>
        ''' パネルトップメニュー表示順を書き込む
        ''' </summary>
        Public Function WritePanelTopMenuList() As Boolean
            ' On devices this check identifies, the top-menu order is never written, and the
            ' method reports success without building anything.
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                Return True
            Else
                Dim RequestMessage As String

                ' Collects only the entries that need sending, so the request can carry fewer
                ' items than the full PanelTopMenuList.
                Dim sendTopMenuList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CPanelTopMenuList

                ' 書き込むトップメニュー表示順が未設定であれば、正常な動きと見なす
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                    ' With no top-menu list set, there is nothing to compare or send.
                    Return True
                End If

                ' グループ一覧の内容が変更されていない場合、書き込みリクエストは送信しない
                'トップメニュー表示順の設定項目がOpenapiAppGroup　のときのみ書き込みメッセージを送信する
                Try
                    ' Entries are compared position by position against the DeviceDataB02 list,
                    ' which GetDeviceInfoDetail_System-style reads fill from the device.
                    For i As Integer = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                        Dim cTopMenu As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)

                        ' Only entries whose SelectFunction is OpenapiAppGroup are candidates. A
                        ' Nothing SelectFunction throws here and the method returns False from the
                        ' Catch.
                        If cTopMenu.SelectFunction.Equals("OpenapiAppGroup") = True Then
                            ' An entry whose index is beyond the DeviceDataB02 list is skipped
                            ' rather than sent. For example, with 5 local entries and 3 in
                            ' DeviceDataB02, i = 3 and i = 4 are never added.
                            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
                                ' An entry is added only when it differs from the entry at the
                                ' same position in DeviceDataB02, as decided by CPanelTopMenu's
                                ' Equals.
                                If cTopMenu.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) = False Then
                                    sendTopMenuList.Add(cTopMenu)
                                End If
                            End If
                        End If
                    Next


                    ' When no group entry changed, no request is sent and the call counts as
                    ' success.
                    If sendTopMenuList.Count = 0 Then
                        Return True
                    End If


                    ' デバイスへ送信するSOAP文字列の取得
                    RequestMessage = _
                        CMessageUtility.GetPermanentSettingPanelTopMenuList(sendTopMenuList, m_MessageNamespace)

                    ' RequestItem PanelTopMenu uses the shared permanent-setting request and
                    ' carries only the changed entries collected above.
                    RequestMessage = String.Format("<AppReqSetDevicePermanentSetting>" _
                        & "<RequestItem>PanelTopMenu</RequestItem>" _
                        & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<LockKey>{1}</LockKey>" _
                        & "{2}" _
                        & "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, RequestMessage)


                    Dim retMessage As String
                    Dim flag As Integer = 0
                    Dim timeout As Integer = 0

                    myLogger.XmlLog("WritePanelTopMenuList_In", MaskLogKeys(RequestMessage))

                    ' From here on, the reply is handled the same way as in the other
                    ' permanent-setting writes.
                    retMessage = m_Req.Request("AppReqSetDevicePermanentSetting", flag, timeout, RequestMessage)

                    myLogger.XmlLog("WritePanelTopMenuList_Out", retMessage)

                    m_Response = retMessage

                    If (CMessageUtility.IsAck(retMessage, m_MessageNamespace) = True) Then
                        log("WritePanelTopMenuList", True)
                    Else
                        m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                        GetOpenApiError()
                        log("WritePanelTopMenuList", False)
                        Return False
                    End If

                    ' Reached only when changed entries were sent and the device acknowledged
                    ' them.
                    Return True
                Catch ex As Exception
                    log("WritePanelTopMenuList", False)
                    Return False
                End Try
            End If
        End Function
#End Region

    End Class
End Namespace
