' Reads, writes, bulk-uploads and deletes track settings on the target device by building OpenAPI
' XML requests and sending each one through m_Req.Request. Every method first returns True without
' any request when isSupportTrack is False, and returns True on an empty or absent collection
' where it checks for one. The methods share the session values m_AuthKey, m_LockKey and
' m_MessageNamespace, keep the raw reply in m_Response, and on a non-ack reply parse it into
' m_Fault before calling GetOpenApiError. The per-entry write and delete methods stop at the first
' refused entry, and entries already sent before it stay applied on the device.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Property Of Member Variable"

        '動的回線番号制対応

        '対象となるデバイス(Sdkの外部からセット)
        '24.Sequence_SendRequest
        'Requestイベントを起動するclass
        'Requestイベントの戻り値
        '排他制御中の鍵コード
        'OpenAPIのversion
        'エラー情報
        'FileID機能の実体
        '[ADD]2015.01.26 FileID開始番号拡張
        'FileID
        '[ADD]2015.04.02 接続アドレス情報取得
        'ログイン中の製品名情報

        '[ADD]2015.02.10 新たに全てのモデルに対して共通の情報戻り先を作成

#End Region 'Property Of Member Variable

#Region "Track"
        '------------------------------------------------------------------------------------
        '     [Ex.]
        '     GetTrackSetting()
        '                             機能概要：GetTrackSettingを実行する
        '                             返却値：成功の場合　True
        '------------------------------------------------------------------------------------
        Public Function GetTrackSetting() As Boolean

            '追加プロパティでTrackを取得しない指定がある場合はTrue
            If Me.isSupportTrack = False Then
                ' With track support switched off this reports success without contacting the
                ' device, so the caller carries on as if there were simply nothing to read.
                Return True
            End If

            'リクエスト回数
            Dim intRequestingCount As Integer = 0

            ' Holds the number of tracks that SetTrackList took from the latest page; comparing it
            ' with the page size is how the loop detects the last page.
            Dim ctResultCount As Integer
            'リクエスト毎のTrackList数
            Dim requestTrackListCount As Integer = 100
            'タイムアウト
            Dim intTimeout As Integer = 1000

            Dim _msg As String
            Dim _ack As String
            Dim iCounter As Integer
            Dim ex As Exception

            Try
                ' Pages through the Private track list 100 entries at a time, for at most ten
                ' requests, so up to 1000 tracks can be fetched. For example, iCounter = 1 asks
                ' for Start 1, and iCounter = 3 asks for Start 201, both with Length 100.
                For iCounter = 1 To 10 Step 1
                    _msg = _
                        "<AppReqGetTrackSetting>" + _
                            "<OperatorInfo>" + _
                                "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                            "</OperatorInfo>" + _
                            "<TrackListCondition>" + _
                                "<TrackType>Private</TrackType>" + _
                                "<ObtainCondition>" + _
                                    "<Type>OffsetList</Type>" + _
                                    "<OffsetRange>" + _
                                        "<Start>" + CStr(((iCounter - 1) * requestTrackListCount) + 1) + "</Start>" + _
                                        "<Length>" + CStr(requestTrackListCount) + "</Length>" + _
                                    "</OffsetRange>" + _
                                "</ObtainCondition>" + _
                                    "<BackUp>true</BackUp>" + _
                                    "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                            "</TrackListCondition>" + _
                        "</AppReqGetTrackSetting>"

                    myLogger.XmlLog("GetTrackSetting_In", _msg)
                    ' intRequestingCount stays 0 and the fixed 1000 is passed as the timeout
                    ' argument for every page.
                    _ack = m_Req.Request("AppReqGetTrackSetting", intRequestingCount, intTimeout, _msg)
                    myLogger.XmlLog("GetTrackSetting_Out", _ack)
                    ' m_Response is overwritten on each page, so after the call it holds the reply
                    ' to the last request sent, whether or not that reply was an ack.
                    m_Response = _ack

                    If CMessageUtility.IsAck(_ack, m_MessageNamespace) Then
                        ' SetTrackList adds this page's tracks into the device's TrackCollection
                        ' and returns how many it added. The collection is not cleared here, so
                        ' successive pages accumulate in it.
                        ctResultCount = CMessageUtility.SetTrackList(_ack, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                        ' A page shorter than the page size means there is nothing further to
                        ' read. With 250 tracks the pages hold 100, 100 and 50, and the method
                        ' returns after the third request. A page of exactly 100 always triggers
                        ' another request, even if that request then comes back empty.
                        If Not ctResultCount >= requestTrackListCount Then Return True
                    Else
                        ' On a refusal the fault is recorded and the method returns False, but
                        ' tracks already added from earlier pages remain in the collection.
                        m_Fault = CMessageUtility.GetFault(_ack, m_MessageNamespace)
                        Call GetOpenApiError()
                        Return False
                    End If
                Next
                ' Reached only after ten full pages. Any tracks beyond the first 1000 are not
                ' requested, and the call still counts as a success.
                Return True
            Catch ex
                ' Any exception, including one raised while parsing a reply, ends the read with
                ' False. m_Fault is not set on this path.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends one AppReqSetTrackSetting for each entry flagged Modified, asking the device to
        ''' overwrite the track that has the given ID. Entries with any other flag are skipped.
        ''' </summary>
        Public Function WriteTrackSettingForUpdate( _
                ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection _
                                                    ) As Boolean

            '追加プロパティでTrackの書き込みが禁止されている場合はTrue
            If Me.isSupportTrack = False Then
                Return True
            End If

            ' A Nothing or empty collection counts as success and sends no request.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            'tracktypeがpassword only かどうかのチェック
            Dim _isTrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly

            ' These values stay fixed for every update: Auto false and OverWrite true, so the
            ' device writes to the ID already set on the entry rather than allocating a new one.
            Dim _isAuto As Boolean = False
            Dim _isOverWrite As Boolean = True

            'リクエスト回数
            Dim intRequestingCount As Integer = 0

            'レスポンスの種類(OpenApiCommunicationType)
            Dim intRequestType As Integer = CType(OpenAPISDK.BaseLayer.AppRequest.AppRequest.OpenApiCommunicationType.requestFromapp, Integer)
            'タイムアウト
            Dim intTimeout As Integer = CSdkInstance.Fixed_TimeOut

            Dim callBackPort As Integer

            Dim strMsg As String
            Dim strACK As String
            Dim blnPasswordOnlyOnce As Boolean = False 'Password Only の時は複数設定しない

            Dim intExecutedCount As Integer = 0 'デバイス側で実際に書き込んだ件数
            Dim _trackinfo As DataObjectV69.Device.UserAuth.CTrackInfo
            Dim trackSetting As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting

            Dim timeOutCount As Integer = CSdkInstance.Fixed_TimeOut_Count

            ' The progress text comes from resources. NowExcutingStatus receives it followed by a
            ' position and total, such as the message then "3/10" for the third of ten entries.
            Dim strMessage As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
            Dim strCount As String = "/" + CStr(_TrackInfoCollection.Count)

            Try

                Dim iCounter As Integer
                Dim errorDetail As String

                'オブジェクトに持たせているTrack情報分書込み処理を行う
                For iCounter = 0 To _TrackInfoCollection.Count - 1 Step 1

                    _trackinfo = _TrackInfoCollection.Item(iCounter)

                    ' Only Modified entries raise the progress event and are sent. The number
                    ' shown is the entry's position in the whole collection, so gaps appear when
                    ' entries are skipped.
                    If (_trackinfo.EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                        'Update
                        RaiseEvent NowExcutingStatus(strMessage + CStr(iCounter + 1) + strCount)
                        ' The track-specific XML fragment comes from GetTrackSettingMessage and
                        ' fills the {4} slot of the template below.
                        strMsg = CMessageUtility.GetTrackSettingMessage(_trackinfo.TrackSetting, m_MessageNamespace)

                        Dim strTemplate As String = "<AppReqSetTrackSetting>" + _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" + _
                        "<LockKey>{3}</LockKey>" + _
                        "{4}" + _
                        "</AppReqSetTrackSetting>"

                        ' The Booleans are lowercased because ToString gives "True"/"False", while
                        ' an XML boolean value must be written as "true" or "false".
                        Dim xmlMsg As String = String.Format( _
                                                    strTemplate, _
                                                    m_AuthKey, _
                                                    _isAuto.ToString.ToLower, _
                                                    _isOverWrite.ToString.ToLower, _
                                                    m_LockKey, _
                                                    strMsg _
                                                        )

                        myLogger.XmlLog("WriteTrackSettingForUpdate_In", xmlMsg)
                        ' This passes Fixed_TimeOut_Count (timeOutCount) in the timeout position.
                        Dim responseMessage As String = m_Req.Request("AppReqSetTrackSetting", intRequestingCount, timeOutCount, xmlMsg)
                        myLogger.XmlLog("WriteTrackSettingForUpdate_Out", responseMessage)
                        m_Response = responseMessage

                        ' intExecutedCount counts the entries the device accepted.
                        If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                            intExecutedCount += 1
                            ' The log names the track by TrackID when the track type is
                            ' password-only and by TrackName otherwise. All three per-entry write
                            ' methods log under the label "RegistTrackSetting".
                            If _isTrackTypePasswordOnly Then
                                log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackName)
                            End If

                        Else
                            ' Fault parsing is wrapped in its own Try, so a reply that cannot be
                            ' parsed still reaches the failure log and the False return below.
                            Try
                                m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                                Call GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            errorDetail = ""
                            If Not IsNothing(m_Fault) Then
                                ' This reads through detail.Result. If either is Nothing, the
                                ' exception is caught by the outer handler, and the method returns
                                ' False without the failure log.
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            If _isTrackTypePasswordOnly Then
                                log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackName)
                            End If

                            ' The method returns at the first refused entry. Entries already
                            ' accepted earlier in the loop remain written on the device.
                            Return False
                        End If
                    Else
                        'Update以外
                        Continue For
                    End If
                Next

                ' Reached when every Modified entry was accepted, and also when none were
                ' Modified.
                Return True

            Catch ex As Exception
                ' Any exception ends the update with False and writes no log entry.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends every entry in the collection, whatever its EditFlag. For each entry it chooses
        ''' between automatic creation and overwriting an ID, based on the entry's TrackID.
        ''' </summary>
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection) As Boolean

            '追加プロパティでTrackの登録が禁止されている場合はTrue
            If Me.isSupportTrack = False Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            'tracktypeがpassword only かどうかのチェック
            Dim _isTrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly

            Dim _isAuto As Boolean = False
            Dim _isOverWrite As Boolean = True

            'リクエスト回数
            Dim intRequestingCount As Integer = 0

            'レスポンスの種類(OpenApiCommunicationType)
            Dim intRequestType As Integer = CType(OpenAPISDK.BaseLayer.AppRequest.AppRequest.OpenApiCommunicationType.requestFromapp, Integer)
            'タイムアウト
            Dim intTimeout As Integer = CSdkInstance.Fixed_TimeOut

            Dim callBackPort As Integer

            Dim strMsg As String
            Dim strACK As String
            Dim _trackinfo As DataObjectV69.Device.UserAuth.CTrackInfo


            Try

                Dim errorDetail As String

                'オブジェクトに持たせているTrack情報分書込み処理を行う
                For iCounter As Integer = 0 To _TrackInfoCollection.Count - 1 Step 1

                    _trackinfo = _TrackInfoCollection.Item(iCounter)
                    ' A TrackID of "0" or "" is sent as an automatic creation: Auto true and
                    ' OverWrite false. Any other ID, including Nothing, is sent as an overwrite of
                    ' that ID.
                    If (_trackinfo.TrackSetting.TrackID IsNot Nothing AndAlso _trackinfo.TrackSetting.TrackID.Equals("0")) _
                        OrElse (_trackinfo.TrackSetting.TrackID IsNot Nothing AndAlso _trackinfo.TrackSetting.TrackID.Equals("")) Then
                        _isAuto = True
                        _isOverWrite = False
                        ' This rewrites the caller's own entry before serialising, so after the
                        ' call that entry's TrackID reads "1" rather than "0" or "".
                        _trackinfo.TrackSetting.TrackID = "1"
                    Else
                        _isAuto = False
                        _isOverWrite = True
                    End If

                    ' The fragment is built after the TrackID rewrite, so it carries "1" for
                    ' automatically created entries.
                    strMsg = CMessageUtility.GetTrackSettingMessage(_trackinfo.TrackSetting, m_MessageNamespace)

                    Dim strTemplate As String = "<AppReqSetTrackSetting>" + _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                    "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" + _
                    "<LockKey>{3}</LockKey>" + _
                    "{4}" + _
                    "</AppReqSetTrackSetting>"

                    Dim xmlMsg As String = String.Format( _
                                                strTemplate, _
                                                m_AuthKey, _
                                                _isAuto.ToString.ToLower, _
                                                _isOverWrite.ToString.ToLower, _
                                                m_LockKey, _
                                                strMsg _
                                                    )

                    myLogger.XmlLog("RegistTrackSetting_In", xmlMsg)
                    ' Unlike the update and append methods, this passes Fixed_TimeOut (intTimeout)
                    ' in the timeout position.
                    Dim responseMessage As String = m_Req.Request("AppReqSetTrackSetting", intRequestingCount, intTimeout, xmlMsg)
                    myLogger.XmlLog("RegistTrackSetting_Out", responseMessage)
                    m_Response = responseMessage

                    ' This method raises no progress event and keeps no success count. An ack only
                    ' leads to a log line.
                    If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                        If _isTrackTypePasswordOnly Then
                            log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackName)
                        End If
                    Else
                        Try
                            ' As in the update path, a parse failure here is swallowed, so the
                            ' failure log below still runs.
                            m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                            Call GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        errorDetail = ""
                        If Not IsNothing(m_Fault) Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        If _isTrackTypePasswordOnly Then
                            log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackName)
                        End If

                        ' The method stops at the first refusal, and earlier entries remain
                        ' registered.
                        Return False
                    End If

                Next

                Return True

            Catch ex As Exception
                ' Exceptions are logged with the literal "Exception" instead of a track name.
                log("RegistTrackSetting", False, "Exception")
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends an AppReqSetTrackSetting for each entry whose EditFlag equals 1, each time asking
        ''' the device to create the track automatically rather than overwrite an ID.
        ''' </summary>
        Public Function WriteTrackSettingForAppend( _
                ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection _
                                                    ) As Boolean

            '追加プロパティでTrackの書き込みが禁止されている場合はTrue
            If Me.isSupportTrack = False Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            'tracktypeがpassword only かどうかのチェック
            Dim _isTrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly

            ' These values stay fixed for every entry: Auto true and OverWrite false, the opposite
            ' of the update method.
            Dim _isAuto As Boolean = True
            Dim _isOverWrite As Boolean = False

            'リクエスト回数
            Dim intRequestingCount As Integer = 0

            'レスポンスの種類(OpenApiCommunicationType)
            Dim intRequestType As Integer = CType(OpenAPISDK.BaseLayer.AppRequest.AppRequest.OpenApiCommunicationType.requestFromapp, Integer)
            'タイムアウト
            Dim intTimeout As Integer = CSdkInstance.Fixed_TimeOut

            Dim callBackPort As Integer

            Dim strMsg As String
            Dim strACK As String
            Dim blnPasswordOnlyOnce As Boolean = False 'Password Only の時は複数設定しない

            Dim intExecutedCount As Integer = 0 'デバイス側で実際に書き込んだ件数
            Dim _trackinfo As DataObjectV69.Device.UserAuth.CTrackInfo
            Dim trackSetting As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting

            Dim timeOutCount As Integer = CSdkInstance.Fixed_TimeOut_Count

            ' The same progress pattern as the update method, using the "SetTrackSettingAppendMsg"
            ' resource text.
            Dim strMessage As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
            Dim strCount As String = "/" + CStr(_TrackInfoCollection.Count)

            Try

                Dim iCounter As Integer
                Dim errorDetail As String

                'オブジェクトに持たせているTrack情報分書込み処理を行う
                For iCounter = 0 To _TrackInfoCollection.Count - 1 Step 1

                    _trackinfo = _TrackInfoCollection.Item(iCounter)

                    ' Entries whose EditFlag equals 1 are sent; all others are skipped without any
                    ' progress event.
                    If (_trackinfo.EditFlag = 1) Then

                        RaiseEvent NowExcutingStatus(strMessage + CStr(iCounter + 1) + strCount)
                        ' The caller's entry has its TrackID set to "0" before serialising, and it
                        ' keeps "0" after the call whatever the outcome.
                        _trackinfo.TrackSetting.TrackID = "0"
                        strMsg = CMessageUtility.GetTrackSettingMessage(_trackinfo.TrackSetting, m_MessageNamespace)

                        Dim strTemplate As String = "<AppReqSetTrackSetting>" + _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" + _
                        "<LockKey>{3}</LockKey>" + _
                        "{4}" + _
                        "</AppReqSetTrackSetting>"

                        Dim xmlMsg As String = String.Format( _
                                                    strTemplate, _
                                                    m_AuthKey, _
                                                    _isAuto.ToString.ToLower, _
                                                    _isOverWrite.ToString.ToLower, _
                                                    m_LockKey, _
                                                    strMsg _
                                                        )

                        myLogger.XmlLog("WriteTrackSettingForAppend_In", xmlMsg)
                        ' As in the update method, this passes Fixed_TimeOut_Count in the timeout
                        ' position.
                        Dim responseMessage As String = m_Req.Request("AppReqSetTrackSetting", intRequestingCount, timeOutCount, xmlMsg)
                        myLogger.XmlLog("WriteTrackSettingForAppend_Out", responseMessage)
                        m_Response = responseMessage

                        If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                            intExecutedCount += 1
                            If _isTrackTypePasswordOnly Then
                                log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackName)
                            End If
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                                Call GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            errorDetail = ""
                            If Not IsNothing(m_Fault) Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            If _isTrackTypePasswordOnly Then
                                log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackName)
                            End If

                            ' The method returns at the first refusal, and entries appended before
                            ' it stay on the device.
                            Return False
                        End If
                    Else
                        '追加以外
                        Continue For
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Exceptions are logged under "RegistTrackSetting" with the literal "Exception".
                log("RegistTrackSetting", False, "Exception")
                Return False
            End Try

        End Function

        '[ADD]2014.07.07
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            '追加プロパティでTrack登録対応していない場合　それが上書きだけの場合、はTrue
            If Me.isSupportTrack = False Then
                Return True

            End If

            ' A Nothing or empty collection returns True, and in that case the ByRef executedCount
            ' is left untouched because the Finally block below is never entered.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            'リクエスト回数
            Dim intRequestingCount As Integer = 0
            ' This stays 0 unless the device acks the package. The Finally block copies it to
            ' executedCount, so the caller sees 0 on a refusal or exception and the full
            ' collection count on an ack.
            Dim intExecutedCount As Integer = 0
            ' The value 1000 goes in the same argument position that the other methods use for
            ' their timeout.
            Dim intRequestLimit As Integer = 1000

            Dim strResponseMessage As String  'OpenApi応答メッセージ
            Dim isAttachmentFileNameOmitted As Boolean = True
            Dim hashTmp As Hashtable
            Dim dataTmp As Hashtable

            ' Unlike the per-entry methods, this request is a CAppReqSetPackageData object
            ' serialised to XML, and the track data travels in an attached file.
            Dim AppReqSetPackageData As New Utility.Message.CAppReqSetPackageData
            Dim fileName As String

            ' The attachment path comes from getAttachFileName. The Finally block deletes that
            ' file on every exit from the Try.
            fileName = getAttachFileName("tmppkgt0")
            hashTmp = New Hashtable()
            dataTmp = New Hashtable()


            Try

                '共通情報セット(openapi)
                AppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                AppReqSetPackageData.LockKey = m_LockKey
                AppReqSetPackageData.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Track

                '[ADD]2014.12.03 v5
                AppReqSetPackageData.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                ' The request carries this side's address and current callback port in ReportInfo,
                ' with reporting enabled.
                AppReqSetPackageData.ReportInfo.Address = m_MyAddress
                AppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                ' The package is sent as an Add operation in CSV format, with StartFlag Off.
                AppReqSetPackageData.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add ' [ADD]2014.09.18
                AppReqSetPackageData.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                AppReqSetPackageData.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is incremented before use, so each package gets a new ID. That same ID
                ' keys the entry stored in m_HashTableFileID below.
                m_FileID += 1
                AppReqSetPackageData.FileID = m_FileID

                Dim sortPasswordXml As String

                ' The XML is serialised before MakeTrackPackageData runs, so it holds only the
                ' header fields set above and none of the track data.
                sortPasswordXml = CXmlSerializeUtility.GetSerializedXml(AppReqSetPackageData, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                ' Package
                ' アプリケーションリクエスト(AppReqSetPackageData.xsd)の
                'CAppReqSetPackageData.AttachmentItemCodeに入れるパス指定
                CMessageUtility.MakeTrackPackageData( _
                    m_OapVersion.Major.ToString, _
                    m_OapVersion.Minor.ToString, _
                    m_ProductName, _
                    fileName, _
                    _TrackInfoCollection, _
                    hashTmp)
                ' MakeTrackPackageData receives the OpenAPI major and minor version, the product
                ' name, the attachment path, the collection and hashTmp. hashTmp is then filed in
                ' dataTmp under the "SetTrackSettingAppendMsg" key.
                dataTmp.Add("SetTrackSettingAppendMsg", hashTmp)

                ' The entry is stored under the new file ID before the request is sent. It is not
                ' removed here if the request is refused or throws.
                m_HashTableFileID.Item(m_FileID) = dataTmp

                myLogger.XmlLog("WriteTrackByPackage_In", sortPasswordXml)
                ' The serialised header is sent together with the attachment path, and
                ' isAttachmentFileNameOmitted is passed as True.
                strResponseMessage = m_Req.Request("AppReqSetPackageData", intRequestingCount, intRequestLimit, sortPasswordXml, _
                                                        fileName, _
                                                       isAttachmentFileNameOmitted _
                                                   )

                myLogger.XmlLog("WriteTrackByPackage_Out", strResponseMessage)
                m_Response = strResponseMessage

                ' Only the attachment's path is logged, not its contents.
                myLogger.log(fileName, "WriteTrackByPackage_AttachmentFile", "")

                '応答メッセージがAckかどうか
                If (CMessageUtility.IsAck(strResponseMessage, m_MessageNamespace)) Then
                    ' On an ack the whole collection is counted as executed in one step; no
                    ' per-track result is read here.
                    intExecutedCount = _TrackInfoCollection.Count
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))

                Else
                    'Ackではないときは通信はしたがエラーが返ってきた場合
                    m_Fault = CMessageUtility.GetFault(strResponseMessage, m_MessageNamespace) 'Faultメッセージの場合Faultを取得
                    Call GetOpenApiError()
                    ' A refusal records the fault, logs failure under "SetPackageData", and
                    ' returns False.
                    log("SetPackageData", False, GetMessageResource("TrackSetting"))

                    '失敗終了
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally
                ' This runs on every exit from the Try, so executedCount is always assigned once
                ' the package has been prepared.
                executedCount = intExecutedCount

                ' The temporary attachment is removed after success, refusal or exception alike,
                ' so no package file is left behind by this call.
                If System.IO.File.Exists(fileName) Then
                    System.IO.File.Delete(fileName)
                End If

            End Try

        End Function


        ''' <summary>
        ''' Sends one AppReqDeleteTrack per entry, in collection order, and returns False at the
        ''' first refusal. An empty collection sends nothing and returns True.
        ''' </summary>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection) As Boolean

            '追加プロパティでTrack削除対応していない場合　それが上書きだけの場合、はTrue
            If Me.isSupportTrack = False Then
                Return True
            End If

            'リクエスト回数
            Dim intRequestingCount As Integer = 0


            '[ADD]2014.07.31
            Dim timeoutCount As Integer = CSdkInstance.Fixed_TimeOut_Count

            Dim isDeleteBox As Boolean = False
            ' AllItem is sent as false, so each request targets only the TrackID given in that
            ' request.
            Dim isAll As Boolean = False
            Dim _trackinfo As DataObjectV69.Device.UserAuth.CTrackInfo

            Dim strMessage As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            Dim strCount As String = "/" + CStr(_TrackInfoCollection.Count)

            Try
                'オブジェクトに持たせているTrack情報分delete処理を行う
                For iCounter As Integer = 0 To _TrackInfoCollection.Count - 1 Step 1

                    '[ADD] 2015.02.27 message表示順序変更対応
                    RaiseEvent NowExcutingStatus(strMessage + CStr(iCounter + 1) + strCount)

                    _trackinfo = _TrackInfoCollection.Item(iCounter)
                    ' The entry's TrackID and BoxOperation strings are inserted into the XML
                    ' exactly as they are.
                    Dim xmlMsg As String = "<AppReqDeleteTrack>" + _
                      "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                      "<LockKey>" + m_LockKey + "</LockKey>" + _
                      "<AllItem>" + isAll.ToString.ToLower + "</AllItem>" + _
                      "<TrackID>" + _trackinfo.TrackSetting.TrackID + "</TrackID>" + _
                      "<BoxOperation>" + _trackinfo.TrackSetting.BoxOperation + "</BoxOperation>" + _
                      "</AppReqDeleteTrack>"

                    myLogger.XmlLog("DeleteTrack_In", xmlMsg)
                    ' A literal 0 is passed as the request count, and Fixed_TimeOut_Count as the
                    ' timeout.
                    Dim responseMessage As String = m_Req.Request("AppReqDeleteTrack", 0, _
                        timeoutCount, xmlMsg)
                    myLogger.XmlLog("DeleteTrack_Out", responseMessage)
                    m_Response = responseMessage

                    If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                        ' Successes and failures are logged by TrackName, even though the request
                        ' identifies the track by TrackID.
                        log("DeleteTrack", True, _trackinfo.TrackSetting.TrackName)
                    Else

                        m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                        Call GetOpenApiError()
                        log("DeleteTrack", False, _trackinfo.TrackSetting.TrackName)
                        ' Tracks deleted before the refused entry stay deleted.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exceptions are logged with the literal "Exception".
                log("DeleteTrack", False, "Exception")
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Sends a single AppReqDeleteTrack with AllItem true and no TrackID. IsDeleteBox chooses
        ''' whether BoxOperation is "Delete" or "Public".
        ''' </summary>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean

            '追加プロパティでTrack削除対応していない場合　それが上書きだけの場合、はTrue
            If Me.isSupportTrack = False Then
                Return True
            End If

            'リクエスト回数
            Dim intRequestingCount As Integer = 0

            '[ADD]2014.07.31
            Dim timeoutCount As Integer = 1000

            Try
                Dim sortPasswordXml As String
                ' True sends BoxOperation "Delete", while the default False sends "Public". The
                ' rest of the message is identical in both branches.
                If IsDeleteBox Then
                    sortPasswordXml = "<AppReqDeleteTrack>" + _
                    "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                      "<LockKey>" + m_LockKey + "</LockKey>" + _
                      "<AllItem>" + "true" + "</AllItem>" + _
                      "<BoxOperation>" + "Delete" + "</BoxOperation>" + _
                      "</AppReqDeleteTrack>"
                Else
                    sortPasswordXml = "<AppReqDeleteTrack>" + _
                      "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                      "<LockKey>" + m_LockKey + "</LockKey>" + _
                      "<AllItem>" + "true" + "</AllItem>" + _
                      "<BoxOperation>" + "Public" + "</BoxOperation>" + _
                      "</AppReqDeleteTrack>"
                End If
                myLogger.XmlLog("DeleteTrackAll_In", sortPasswordXml)
                ' The fixed 1000 is passed as the timeout for this single request.
                Dim responseMessage As String = m_Req.Request("AppReqDeleteTrack", intRequestingCount, _
                        timeoutCount, sortPasswordXml)
                myLogger.XmlLog("DeleteTrackAll_Out", responseMessage)
                m_Response = responseMessage

                If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                    ' The log carries no target name, because no single track is involved.
                    log("DeleteTrackAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("DeleteTrackAll", False)
                    ' A refusal records the fault and returns False.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are logged the same way as a refusal, with no separate marker, and
                ' m_Fault is not updated here.
                log("DeleteTrackAll", False)
                Return False
            End Try
        End Function

#End Region

    End Class

End Namespace
