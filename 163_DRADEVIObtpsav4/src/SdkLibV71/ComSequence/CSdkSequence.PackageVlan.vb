' Sends package-data requests for the VLAN device data: one start request, delete requests for
' S/MIME certificate data (ProgramKey and Abbr variants) and program keys, and delete and add
' requests for user authentication data. Every method follows the same path: return True early
' when the device or input has nothing to process, fill a CAppReqSetPackageData, serialize it to
' XML, build a CSV attachment through CMessageUtility, send both through m_Req.Request, then judge
' the XML reply as an ack or not. The methods share instance state: each item request increments
' m_FileID and stores the builder's detail table in m_HashTableFileID under that ID, while
' m_Response and m_Fault keep the latest reply. WriteStartByPackageVLAN sends StartFlag On with
' FILEID_LAST and an empty group collection; the item methods send StartFlag Off with the next
' file ID. Each method deletes its temporary attachment in a Finally block and turns exceptions
' from its Try body into a False result.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.OpenAPISDK

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "パッケージデータ(開始ゴミ箱内)"

        ''' <summary>ゴミ箱内書込み開始を行う。</summary>
        ''' <param name="bActiveJobChk">Trueの場合、実行中ジョブチェックを行う。</param>
        ''' <returns>True:登録成功、False:登録失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteStartByPackageVLAN(ByVal bActiveJobChk As Boolean) As Boolean
            Dim message As String
            Dim response As String

            'Retryパラメータ
            Dim retryMax As Integer = 0                 'retry回数
            ' This zero-retry, 1000 ms pair is passed to m_Req.Request by every method in this
            ' file.
            Dim retryInterval As Integer = 1000         'retry間隔（ミリ秒）

            Dim _req As New CAppReqSetPackageData
            Dim strAttachFileName As String
            Dim hstbl As Hashtable

            ' getAttachFileName builds the temporary attachment path from this prefix; the Finally
            ' block deletes whatever file exists at that path, whatever the outcome.
            strAttachFileName = getAttachFileName("tmppkgs0")
            ' The resource text is raised through NowExcutingStatus just before the request goes
            ' out.
            Dim executingStatus = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

            Try
                '要求データ作成
                _req.OperatorInfo.AuthKey = Me.m_AuthKey
                ' With the job check, no lock key is sent and the request asks for an active-job
                ' check; without it, the lock key already held in m_LockKey is sent and
                ' ActiveJobCheck is False.
                If bActiveJobChk = True Then
                    _req.LockKey = Nothing
                    _req.ActiveJobCheck = True
                Else
                    _req.LockKey = Me.m_LockKey
                    _req.ActiveJobCheck = False
                End If

                ' GroupAbbr with Add, StartFlag On and FILEID_LAST marks the start of the package
                ' sequence; m_FileID is not incremented here, so later item requests keep counting
                ' from its current value.
                _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                _req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                _req.ReportInfo.Address = Me.m_MyAddress
                _req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                _req.Operation = CAppReqSetPackageData.OperationEnum.Add
                _req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _req.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
                _req.FileID = Me.FILEID_LAST


                ' The XML is serialized before the attachment is built, because the request fields
                ' do not depend on the file content; the attachment is then built from an empty
                ' CGroupAbbrCollection, so the start package carries no group data.
                message = CXmlSerializeUtility.GetSerializedXml(_req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                '添付ファイルの作成
                'ゴミ箱内にデータが何もない状態で開始パッケージを実行
                CMessageUtility.MakeGroupAbbrPackageDataVLAN(
                    Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(),
                    Me.m_ProductName, strAttachFileName, New CGroupAbbrCollection(),
                    hstbl)

                ' 自動UIを実行中にする
                RaiseEvent NowExcutingStatus(executingStatus)

                'リクエスト送信
                myLogger.XmlLog("WriteStartByPackageVLAN_In", message)

                ' The request XML and the attachment path are sent together; the final True
                ' matches the keepConnection value that the user-auth methods name explicitly.
                response = Me.m_Req.Request("AppReqSetPackageData",
                                            retryMax, retryInterval,
                                            message,
                                            strAttachFileName, True)
                myLogger.XmlLog("WriteStartByPackageVLAN_Out", response)

                ' m_Response keeps the raw reply for callers whether or not it turns out to be an
                ' ack.
                Me.m_Response = response

                ' The attachment is logged here, before the Finally block removes the file.
                myLogger.log(strAttachFileName, "WriteStartByPackage_AttachmentFile", "")

                '結果判定
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    log("SetPackageDataStartWrite", True)
                Else
                    ' On a non-ack reply the fault is parsed from the same response into m_Fault,
                    ' and GetOpenApiError is called before the failure is logged.
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                    GetOpenApiError()

                    log("SetPackageDataStartWrite", False)

                    Return False
                End If

                Return True
            Catch ex As Exception

                ' An exception from serialization, file building or sending returns False without
                ' setting m_Fault here, so m_Fault may still hold a value from an earlier call.
                Return False
            Finally
                ' Runs after success, a non-ack reply or an exception, so no temporary file is
                ' left behind by this method.
                If File.Exists(strAttachFileName) = True Then
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region
#Region "各設定　パッケージ"

        '' 各パッケージデータはそれぞれのクラスに記載
        '' 以下は汎用的なパッケージ作成関数

#Region "アドレス帳電子証明書パッケージ作成(ProgramKeySmime,個別削除)"
        ''' <summary>
        ''' アドレス帳電子証明書を登録（削除）するパッケージデータを作成する。
        ''' </summary>
        ''' <param name="smimeDataList">書き込み対象のアドレス帳電子証明書データ</param>
        ''' <param name="bActiveJobChk">Trueの場合、実行中ジョブチェックを行う。</param>
        ''' <returns>True:登録成功、False:登録失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeySmimeByPackageVLAN(ByVal smimeDataList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean
            '' アドレス帳 電子証明書設定対象外であり、VLANデータがないのでスキップ

            If Me.isSupportProgramKeyVLAN() = False Then
                ' A device without ProgramKey VLAN support counts as success, so nothing is sent
                ' and m_FileID is unchanged.
                Return True
            End If

            ' A Nothing or empty list is also treated as success without any request or file ID
            ' use.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            'xml要求文字列
            Dim message As String
            'xml応答文字列
            Dim response As String

            'Retryパラメータ
            Dim retryMax As Integer = 0                 'retry回数
            Dim retryInterval As Integer = 1000         'retry間隔（ミリ秒）

            '要求データ作成
            Dim _req As New CAppReqSetPackageData
            ' Each method uses its own prefix, so the temporary files of different package kinds
            ' get distinct names.
            Dim strAttachFileName As String = Me.getAttachFileName("tmppkgspd0")
            Dim hstblPack As New Hashtable
            ' hstblInfo is filled by the package builder and is later wrapped in hstblPack under a
            ' message key.
            Dim hstblInfo As Hashtable = New Hashtable

            Try
                '要求データ作成
                _req.OperatorInfo.AuthKey = Me.m_AuthKey
                If bActiveJobChk = True Then
                    _req.LockKey = Nothing
                    _req.ActiveJobCheck = True
                Else
                    _req.LockKey = Me.m_LockKey
                    _req.ActiveJobCheck = False
                End If

                _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                _req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                _req.ReportInfo.Address = Me.m_MyAddress
                _req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                _req.Operation = CAppReqSetPackageData.OperationEnum.Delete
                _req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is incremented before use, so with m_FileID at 3 this request carries
                ' FileID 4 and its details are stored under key 4.
                Me.m_FileID += 1
                _req.FileID = Me.m_FileID

                message = CXmlSerializeUtility.GetSerializedXml(_req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                '添付ファイルの作成
                CMessageUtility.MakeProgramKeySmimePackageDataForDeleteVLAN(
                    Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(),
                    Me.m_ProductName, strAttachFileName, smimeDataList, Me.m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection,
                    hstblInfo)

                'リクエスト送信
                myLogger.XmlLog("DelteProgramKeySmimeByPackageVLAN_In", message)
                ' The attachment built above combines smimeDataList with the ProgramKeyCollection
                ' currently held in m_targetDevice.DeviceDataVLAN.
                response = Me.m_Req.Request("AppReqSetPackageData",
                                            retryMax, retryInterval,
                                            message,
                                            strAttachFileName, True)
                myLogger.XmlLog("DelteProgramKeySmimeByPackageVLAN_Out", response)

                Me.m_Response = response

                ' The details are stored after the reply but before the ack check, so an entry
                ' exists for rejected requests too; Item assignment replaces any existing entry
                ' for the same ID instead of throwing as Add would.
                hstblPack.Add("DeleteSMimeMsg", hstblInfo)
                Me.m_HashTableFileID.Item(Me.m_FileID) = hstblPack

                myLogger.log(strAttachFileName, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                '結果判定
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    ' The item name from GetMessageResource is passed to the log so the shared
                    ' DeletePackageData message names the certificate kind.
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                    GetOpenApiError()

                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception

                ' The exception path returns False without logging, unlike the program-key and
                ' user-auth methods.
                Return False
            Finally
                'ファイル削除
                If File.Exists(strAttachFileName) = True Then
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region
#Region "アドレス帳電子証明書パッケージ作成(AbbrSmime,個別削除)"

        ''' <summary>
        ''' アドレス帳電子証明書を登録（削除）するパッケージデータを作成する。
        ''' </summary>
        ''' <param name="smimeDataList">書き込み対象のアドレス帳電子証明書データ</param>
        ''' <param name="bActiveJobChk">Trueの場合、実行中ジョブチェックを行う。</param>
        ''' <returns>True:登録成功、False:登録失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrSmimeByPackageVLAN(ByVal smimeDataList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean
            ' The Abbr variant checks Abbr VLAN support instead of ProgramKey support; otherwise
            ' the early returns match the ProgramKey S/MIME method.
            If Me.isSupportAbbrVLAN() = False Then
                Return True
            End If

            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            'xml要求文字列
            Dim message As String
            'xml応答文字列
            Dim response As String

            'Retryパラメータ
            Dim retryMax As Integer = 0                 'retry回数
            Dim retryInterval As Integer = 1000         'retry間隔（ミリ秒）

            '要求データ作成
            Dim _req As New CAppReqSetPackageData
            Dim strAttachFileName As String = getAttachFileName("tmppkgsad0")
            Dim hstblPack As New Hashtable
            Dim hstblInfo As Hashtable = New Hashtable

            Try
                '要求データ作成
                _req.OperatorInfo.AuthKey = Me.m_AuthKey
                If bActiveJobChk = True Then
                    _req.LockKey = Nothing
                    _req.ActiveJobCheck = True
                Else
                    _req.LockKey = Me.m_LockKey
                    _req.ActiveJobCheck = False
                End If

                ' AbbrSmime with Delete and StartFlag Off; the attachment builder below reads the
                ' device's AbbrCollection rather than its ProgramKeyCollection.
                _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                _req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                _req.ReportInfo.Address = Me.m_MyAddress
                _req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                _req.Operation = CAppReqSetPackageData.OperationEnum.Delete
                _req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Same numbering rule as the other item requests: increment first, then use the
                ' new value as FileID and as the table key.
                Me.m_FileID += 1
                _req.FileID = Me.m_FileID

                message = CXmlSerializeUtility.GetSerializedXml(_req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                '添付ファイルの作成
                CMessageUtility.MakeAbbrSmimePackageDataForDeleteVLAN(
                    Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(),
                    Me.m_ProductName, strAttachFileName, smimeDataList,
                    Me.m_targetDevice.DeviceDataVLAN.Address.AbbrCollection,
                    hstblInfo)

                'リクエスト送信
                myLogger.XmlLog("DelteAbbrSmimeByPackageVLAN_In", message)
                response = Me.m_Req.Request("AppReqSetPackageData",
                                            retryMax, retryInterval,
                                            message,
                                            strAttachFileName, True)
                myLogger.XmlLog("DelteAbbrSmimeByPackageVLAN_Out", response)

                Me.m_Response = response

                hstblPack.Add("DeleteSMimeMsg", hstblInfo)
                ' The key DeleteSMimeMsg is the same as in the ProgramKey variant; entries are
                ' told apart only by their file ID.
                Me.m_HashTableFileID.Item(Me.m_FileID) = hstblPack

                myLogger.log(strAttachFileName, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                '結果判定
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                    GetOpenApiError()

                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception

                ' As in the ProgramKey variant, exceptions return False without a log entry.
                Return False
            Finally
                'ファイル削除
                If File.Exists(strAttachFileName) = True Then
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region
#Region "プログラムキーパッケージ（個別削除）"
        ''' <summary>
        ''' アドレス帳プログラムキーを登録（削除）するパッケージデータを作成する。
        ''' </summary>
        ''' <param name="executedCount">実行された個数。</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeyByPackageVLAN(ByRef executedCount As Integer, ByVal bActiveJobChk As Boolean) As Boolean
            ' This return happens before the Try block, so executedCount is not assigned and the
            ' caller's variable keeps its value.
            If Me.isSupportProgramKeyVLAN() = False Then
                Return True
            End If

            'xml要求文字列
            Dim message As String
            'xml応答文字列
            Dim response As String

            'Retryパラメータ
            Dim retryMax As Integer = 0                 'retry回数
            Dim retryInterval As Integer = 1000         'retry間隔（ミリ秒）

            ' executed is copied to executedCount in the Finally block, so the ByRef argument is
            ' set on every path that enters the Try block.
            Dim executed As Integer = 0

            '要求データ作成
            Dim _req As New CAppReqSetPackageData
            Dim strAttachFileName As String = Me.getAttachFileName("tmppkgpd0")

            Dim hstblPack As New Hashtable
            Dim hstblInfo As Hashtable = New Hashtable

            Try
                '要求データ作成
                _req.OperatorInfo.AuthKey = Me.m_AuthKey
                If bActiveJobChk = True Then
                    _req.LockKey = Nothing
                    _req.ActiveJobCheck = True
                Else
                    _req.LockKey = Me.m_LockKey
                    _req.ActiveJobCheck = False
                End If

                ' No list is passed in; the builder derives what to delete from the device's
                ' ProgramKeyCollection alone.
                _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                _req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                _req.ReportInfo.Address = Me.m_MyAddress
                _req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                _req.Operation = CAppReqSetPackageData.OperationEnum.Delete
                _req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is incremented before the empty check below, so a call that finds nothing
                ' to send still uses up one file ID without storing an entry under it.
                Me.m_FileID += 1

                _req.FileID = Me.m_FileID

                message = CXmlSerializeUtility.GetSerializedXml(_req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)
                '添付ファイルの作成
                CMessageUtility.MakeProgramPackageDataForDeleteVLAN(
                                    Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(),
                                    Me.m_ProductName, strAttachFileName, Me.m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection,
                                    hstblInfo)

                ' An empty detail table means the builder found nothing to delete, so True is
                ' returned without sending; the Finally block still sets executedCount and removes
                ' the file.
                If hstblInfo Is Nothing OrElse hstblInfo.Count = 0 Then
                    '対象アドレス帳プログラムキー全て既に書き込み済みの場合（実行不要）
                    Return True
                End If
                'リクエスト送信
                myLogger.XmlLog("DeleteProgramKeyByPackageVLAN_In", message)

                response = Me.m_Req.Request("AppReqSetPackageData",
                                           retryMax, retryInterval,
                                           message,
                                           strAttachFileName, True)

                ' Here m_Response is assigned before the reply is logged; the order of these two
                ' steps has no effect on the result.
                Me.m_Response = response
                myLogger.XmlLog("DeleteProgramKeyByPackageVLAN_Out", response)

                myLogger.log(strAttachFileName, "DeleteProgramKeyByPackage_AttachmentFile", "")

                ' Stored before the ack check under DeleteProgramKeyMsg, so the file ID maps to
                ' the details even if the device rejects the request.
                hstblPack.Add("DeleteProgramKeyMsg", hstblInfo)
                Me.m_HashTableFileID.Item(Me.m_FileID) = hstblPack

                '結果判定
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True
            Catch ex As Exception

                ' Unlike the S/MIME methods, an exception is logged as a failed delete before
                ' returning False.
                log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                Return False
            Finally
                ' Runs on every exit from the Try block, including the early return when there is
                ' nothing to delete.
                executedCount = executed

                'ファイル削除
                If File.Exists(strAttachFileName) = True Then
                    ' A failure to delete the temporary file is swallowed here, so it cannot
                    ' replace the result already being returned.
                    Try
                        File.Delete(strAttachFileName)
                    Catch ex As Exception

                    End Try
                End If
            End Try
        End Function
#End Region

#End Region
#Region "VLAN削除（ユーザー認証情報）"

        ''' <summary>
        ''' ゴミ箱内のデータを削除する
        ''' </summary>
        ''' <param name="_UserInfoCollection">データ数:0以上</param>
        ''' <returns>True:正常終了、False:異常終了</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthDataByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            'リクエストデータ
            Dim message As String
            'レスポンスデータ
            Dim response As String

            ' User VLAN support and auth-device VLAN support are both required; if either is
            ' missing, the call counts as success.
            If Me.isSupportUserVLAN() = False Then
                Return True
            End If

            If Me.isSupportAuthDeviceVLAN() = False Then
                Return True
            End If

            ' A Nothing or empty user collection sends nothing and returns True.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            '認証データタイプ１の取得
            Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum
            ' The first auth data type decides below which RequestItem is used, or whether the
            ' call ends early.
            authDataType = GetAuthDataTypeVLAN()

            '生体認証データの場合
            Dim authDeviceType As String

            'Retryパラメータ
            Dim retryMax As Integer = 0                 'retry回数
            Dim retryInterval As Integer = 1000         'retry間隔（ミリ秒）
            ' Passed as the last argument of m_Req.Request, matching the literal True used by the
            ' other methods.
            Dim keepConnection As Boolean = True         'complete:true

            '要求データ作成
            Dim _req As New CAppReqSetPackageData
            Dim strAttachFileName As String = getAttachFileName("tmppkgz0")
            Dim hstblPack As New Hashtable
            Dim hstblInfo As Hashtable = New Hashtable


            Try
                _req.OperatorInfo.AuthKey = m_AuthKey
                ' This method always sends the held lock key and never sets ActiveJobCheck, so
                ' that field keeps whatever default CAppReqSetPackageData gives it.
                _req.LockKey = m_LockKey

                ' Biometric selects BiometricAuthData, none ends the call, and any other type,
                ' such as a card type, selects CardAuthData.
                Select Case authDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.none
                        ' This return happens before m_FileID is incremented and before any
                        ' attachment exists, so no ID is used and the Finally block finds no file
                        ' to delete.
                        Return True
                    Case Else
                        _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                _req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                _req.ReportInfo.Address = m_MyAddress
                _req.ReportInfo.PortNo = m_CurrentCallbackPort
                _req.Operation = CAppReqSetPackageData.OperationEnum.Delete
                _req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is incremented only after the auth type has been accepted, then used as
                ' FileID and as the key for the stored details.
                m_FileID += 1
                _req.FileID = m_FileID

                '要求メッセージの作成
                message = CXmlSerializeUtility.GetSerializedXml(_req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                '生体認証データの場合はデバイスタイプを取得
                authDeviceType = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

                'パッケージデータ作成
                CMessageUtility.MakeAuthDataPackageDataForDeleteVLAN(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, strAttachFileName, _UserInfoCollection, authDataType, authDeviceType, hstblInfo)


                ' By this point authDeviceType has been read from DeviceDataB02VLAN even for card
                ' types; the package builder receives it together with authDataType and the user
                ' collection.
                myLogger.XmlLog("DeleteUserAuthDataByPackageVLAN_In", message)
                '送信
                response = m_Req.Request("AppReqSetPackageData", retryMax, retryInterval, message, strAttachFileName, keepConnection)
                myLogger.XmlLog("DeleteUserAuthDataByPackageVLAN_Out", response)

                m_Response = response

                ' Stored before the ack check under DeleteUserAuthDataMsg, so rejected requests
                ' also keep their details by file ID.
                hstblPack.Add("DeleteUserAuthDataMsg", hstblInfo)
                Me.m_HashTableFileID.Item(m_FileID) = hstblPack

                myLogger.log(strAttachFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are logged as a failed user-auth delete and return False.
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                'ファイル削除
                If System.IO.File.Exists(strAttachFileName) = True Then
                    ' Cleanup runs after the early return on type none as well, but the file
                    ' exists only once the package builder has created it.
                    System.IO.File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region
#Region "VLAN書込（ユーザー認証情報）"

        ''' <summary>
        ''' ゴミ箱内にデータを書き込む
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns>主に不正な文字があった場合にFalseが返る</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthDataByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            'リクエストデータ
            Dim message As String
            'レスポンスデータ
            Dim response As String

            ' The same support checks as the delete method apply; any missing support or an empty
            ' collection returns True without sending.
            If Me.isSupportUserVLAN() = False Then
                Return True
            End If

            If Me.isSupportAuthDeviceVLAN() = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            '認証データタイプ１の取得
            Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum
            Dim authDataType2 As CAuthDeviceSetting.AuthDataTypeEnum

            authDataType = GetAuthDataTypeVLAN()
            ' The second auth data type is read only in this write method and passed to the
            ' package builder along with the first.
            authDataType2 = GetAuthDataType2VLAN()

            '生体認証データの場合
            Dim authDeviceType As String

            'Retryパラメータ
            Dim retryMax As Integer = 0                 'retry回数
            Dim retryInterval As Integer = 1000         'retry間隔（ミリ秒）
            Dim keepConnection As Boolean = True         'complete:true

            '要求データ作成
            Dim _req As New CAppReqSetPackageData
            ' This uses the same temporary file prefix as the user-auth delete method.
            Dim strAttachFileName As String = getAttachFileName("tmppkgz0")
            Dim hstblPack As New Hashtable
            Dim hstblInfo As Hashtable = New Hashtable


            Try
                _req.OperatorInfo.AuthKey = m_AuthKey
                _req.LockKey = m_LockKey

                Select Case authDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.none
                        ' Auth type none ends the call before m_FileID changes, so no file ID is
                        ' used and nothing is sent.
                        Return True
                    Case Else
                        _req.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                _req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                _req.ReportInfo.Address = m_MyAddress
                _req.ReportInfo.PortNo = m_CurrentCallbackPort
                ' Add with StartFlag Off writes the users into the package that the start request
                ' opened.
                _req.Operation = CAppReqSetPackageData.OperationEnum.Add
                _req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Incremented only after the auth type check passes, so each request that is
                ' actually built gets a new ID.
                m_FileID += 1
                _req.FileID = m_FileID


                '要求メッセージの作成
                message = CXmlSerializeUtility.GetSerializedXml(_req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                '生体認証データの場合はデバイスタイプを取得
                authDeviceType = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

                'パッケージデータ作成
                CMessageUtility.MakeAuthDataPackageDataVLAN(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, strAttachFileName, _UserInfoCollection, authDataType, authDataType2, authDeviceType, hstblInfo)

                ' The attachment was built above from both auth data types and the device type;
                ' the method's documented False result for invalid characters can only come from
                ' the builder throwing or the device rejecting the file.
                myLogger.XmlLog("WriteUserAuthDataByPackageVLAN_In", message)
                '送信
                response = m_Req.Request("AppReqSetPackageData", retryMax, retryInterval, message, strAttachFileName, keepConnection)
                myLogger.XmlLog("WriteUserAuthDataByPackageVLAN_Out", response)

                m_Response = response

                myLogger.log(strAttachFileName, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' Stored under SetUserAuthDataMsg, which separates write details from the
                ' DeleteUserAuthDataMsg entries in the same ID table.
                hstblPack.Add("SetUserAuthDataMsg", hstblInfo)
                Me.m_HashTableFileID.Item(m_FileID) = hstblPack

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are logged with the SetPackageData message and return False.
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                'ファイル削除
                If File.Exists(strAttachFileName) = True Then
                    ' The temporary attachment is removed on every path that leaves the Try block.
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region

    End Class
End Namespace
