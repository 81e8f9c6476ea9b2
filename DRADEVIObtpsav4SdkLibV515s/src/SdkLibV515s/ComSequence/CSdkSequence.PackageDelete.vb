' Sends bulk AppReqSetPackageData requests that delete SMIME entries linked to Abbr or ProgramKey
' records, tracks, users and user authentication data, or add photo data for Abbr records. Every
' public function follows the same path: it returns True early when the feature is unsupported or
' there is nothing to send, then fills a CAppReqSetPackageData header and takes the next m_FileID.
' It serializes that header to XML, and a CMessageUtility builder writes the CSV attachment to a
' temp file and fills a Hashtable. Both go out through m_Req.Request, and the reply is then
' checked for an ACK. The functions share state: m_FileID is bumped once per request that reaches
' that step, m_Response and m_Fault hold the latest reply and fault, and m_HashTableFileID maps
' each file ID to a one-entry Hashtable keyed by a message name. The auth key, lock key, callback
' address and port, OAP version, product name and target device are all read from instance fields,
' not parameters.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Global
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Factory.Factories
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.OpenAPISDK.BaseLayer.Const
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Remote
Imports PluginInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Data
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence


#Region "FIELD"

#End Region

#Region "FIELD2"
#End Region


        ''' <summary>
        ''' Packageの削除を行う
        ''' </summary>
        ''' <param name="smimeDataList">AbbrSmime Collection</param>
        ''' <returns>True(Success)/False(Fail)</returns>
        ''' <remarks>
        ''' HashTable_FileID
        '''  Key:ファイルID
        '''  Val:Key=AbbrSmimeCollection  Val:SMIME info Collection
        ''' </remarks>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter.CSMimeSettingList) As Boolean
            ' An unsupported feature is reported as success (True), so callers cannot tell
            ' "skipped" apart from "deleted".
            If IsSupportAbbr() = False Then Return True
            ' With a null or empty list, no request is sent, no temp file name is taken and
            ' m_FileID is left unchanged.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then Return True

            Dim reqOperation As Integer = 0
            ' startFlg 0 and size 1000 are passed unchanged to m_Req.Request, and nothing in this
            ' method changes them.
            Dim startFlg As Integer = 0
            Dim size As Integer = 1000

            'リクエスト用データ生成
            Dim lstParams As DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData
            Dim sendCvs As Boolean = True

            ' reqBuf is filled by the CMessageUtility builder. fileIDBuf wraps it under a single
            ' message-name key before being stored in m_HashTableFileID.
            Dim reqBuf As Hashtable
            Dim fileIDBuf As Hashtable

            Dim response As String

            lstParams = New DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData()

            Dim attachmentFile As String

            ''  attachmentfileはsingleで作られるファイルを入力
            attachmentFile = getAttachFileName("tmppkgsad0")    ' add "0" at last for the "1.0.x" version generate temp file

            ''ファイルIDとHashTableの紐付け情報
            reqBuf = New Hashtable
            fileIDBuf = New Hashtable

            ' Any exception inside the Try yields False without logging. In that case m_Response
            ' and m_Fault keep whatever the previous call left in them.
            Try
                '通信パラメータの設定
                lstParams.OperatorInfo.AuthKey = Me.m_AuthKey
                ' The auth key and lock key come from the current session and go into every
                ' request this class builds.
                lstParams.LockKey = Me.m_LockKey
                lstParams.RequestItem = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                ' Enabling ReportInfo with this host's address and the current callback port asks
                ' the device side to report back to that endpoint.
                lstParams.ReportInfo.Enable = DRADEVIO.bt.psa.v4.Utility.Message.CReportInfo.EnableEnum.On
                lstParams.ReportInfo.Address = Me.m_MyAddress
                ' Call setup to toAPi
                lstParams.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                lstParams.Operation = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                lstParams.FileFormat = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag is Off in the header, and startFlg 0 is passed separately to Request.
                lstParams.StartFlag = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                'ファイルID設定
                Me.m_FileID = Me.m_FileID + 1
                lstParams.FileID = Me.m_FileID

                ' The header XML is serialized before the attachment is built, so it holds only
                ' the fields set above and nothing taken from the CSV.
                Dim XmlData As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(lstParams, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder takes the OAP major and minor version strings, the product name, the
                ' attachment path, the SMIME list to delete and the device's AbbrCollection. It
                ' writes the CSV to attachmentFile and records what it sent in reqBuf.
                DRADEVIO.bt.psa.v4.Utility.CMessageUtility.MakeAbbrSmimePackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString(), Me.m_ProductName, attachmentFile, smimeDataList, Me.m_targetDevice.DeviceData.Address.AbbrCollection, reqBuf)

                Me.myLogger.XmlLog("DelteAbbrSmimeByPackage_In", XmlData)
                ' One call sends the XML header and the attachment file together. The raw reply
                ' string is logged and then kept in m_Response as the latest result.
                response = Me.m_Req.Request("AppReqSetPackageData", startFlg, size, XmlData, attachmentFile, sendCvs)
                Me.myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", response)
                ''  result is add to m_Response for record last result
                Me.m_Response = response

                ' The key "DeleteSMimeMsg" identifies what kind of request the stored reqBuf
                ' belongs to.
                fileIDBuf.Add("DeleteSMimeMsg", reqBuf)
                ' Assigning through Item adds the entry or replaces any earlier one with the same
                ' file ID instead of throwing. The entry is stored even when the reply below turns
                ' out not to be an ACK.
                Me.m_HashTableFileID.Item(Me.m_FileID) = fileIDBuf

                ' Only the attachment path is logged here, because the file itself is deleted in
                ' Finally.
                myLogger.log(attachmentFile, "DelteAbbrSmimeByPackage_AttachmentFile", "")
                ' finish change
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    ' For a non-ACK reply, the fault is parsed from the same response and kept in
                    ' m_Fault before GetOpenApiError is called. Then the failure is logged and
                    ' False is returned.
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Finally also runs after the Return statements above, so the temp file is removed
                ' before the result reaches the caller.
                If File.Exists(attachmentFile) Then
                    File.Delete(attachmentFile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Packageの削除を行う
        ''' </summary>
        ''' <param name="smimeDataList">ProgramKey Collection</param>
        ''' <returns>True(Success)/False(Fail)</returns>
        ''' <remarks>
        ''' HashTable_FileID
        '''  Key:ファイルID
        '''  Val:Key=ProgramKeyCollection  Val:SMIME info Collection
        ''' </remarks>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter.CSMimeSettingList) As Boolean
            ' Same flow as DeleteAbbrSmimeByPackage, gated on ProgramKey support instead of Abbr
            ' support.
            If IsSupportProgramKey() = False Then Return True
            ' With a null or empty list, the method returns True without consuming a file ID.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then Return True

            Dim reqOperation As Integer = 0
            Dim startFlg As Integer = 0
            Dim size As Integer = 1000

            'リクエスト用データ生成
            Dim lstParams As DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData
            Dim sendCvs As Boolean = True

            Dim reqBuf As Hashtable
            Dim fileIDBuf As Hashtable

            Dim response As String

            lstParams = New DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData()

            Dim attachmentFile As String

            ''  attachmentfileはsingleで作られるファイルを入力
            attachmentFile = getAttachFileName("tmppkgspd0")    ' add "0" at last for the "1.0.x" version generate temp file

            ''ファイルIDとHashTableの紐付け情報
            reqBuf = New Hashtable
            fileIDBuf = New Hashtable

            Try
                '通信パラメータの設定
                lstParams.OperatorInfo.AuthKey = Me.m_AuthKey
                lstParams.LockKey = Me.m_LockKey
                ' ProgramSmime is the request item, where the Abbr variant uses AbbrSmime. The
                ' rest of the header matches.
                lstParams.RequestItem = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                lstParams.ReportInfo.Enable = DRADEVIO.bt.psa.v4.Utility.Message.CReportInfo.EnableEnum.On
                lstParams.ReportInfo.Address = Me.m_MyAddress
                ' Call setup to toAPi
                lstParams.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                lstParams.Operation = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                lstParams.FileFormat = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                lstParams.StartFlag = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                'ファイルID設定
                Me.m_FileID = Me.m_FileID + 1
                lstParams.FileID = Me.m_FileID

                Dim XmlData As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(lstParams, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder is matched with the device's ProgramKeyCollection rather than
                ' AbbrCollection. The result is written into reqBuf the same way.
                DRADEVIO.bt.psa.v4.Utility.CMessageUtility.MakeProgramKeySmimePackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString(), Me.m_ProductName, attachmentFile, smimeDataList, Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, reqBuf)
                Me.myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", XmlData)
                ' The request name and arguments are the same as the other package calls; only the
                ' header XML and attachment differ.
                response = Me.m_Req.Request("AppReqSetPackageData", startFlg, size, XmlData, attachmentFile, sendCvs)
                Me.myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", response)
                ''  result is add to m_Response for record last result
                Me.m_Response = response

                ' Reuses the "DeleteSMimeMsg" key, so entries from this function and the Abbr
                ' variant look alike apart from their file ID.
                fileIDBuf.Add("DeleteSMimeMsg", reqBuf)
                Me.m_HashTableFileID.Item(Me.m_FileID) = fileIDBuf

                myLogger.log(attachmentFile, "DelteProgramKeySmimeByPackage_AttachmentFile", "")
                ' finish change
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    ' A non-ACK reply stores the fault, calls GetOpenApiError and logs a failure
                    ' under the "ProgramKeySmime" resource.
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are swallowed here too, returning False with no log entry.
                Return False
            Finally
                If File.Exists(attachmentFile) Then
                    File.Delete(attachmentFile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' [AppReqSetPackageData]機器データパッケージ一括設定（連携データ：写真)を行う
        ''' </summary>
        ''' <returns>True(正常終了)/False(異常終了)</returns>
        ''' <remarks>
        ''' HashTable_FileID
        '''  Key:ファイルID
        '''  Val:Key=PhoneNum  Val:Info Address
        ''' </remarks>
        Public Function WriteAbbrPhotoDataByPackage() As Boolean
            ' Both Abbr support and photo-data support are needed. Missing either one counts as
            ' success.
            If IsSupportAbbr() = False Then Return True
            If IsSupportPhotoData() = False Then Return True
            ' Unlike the delete functions, this one takes no input list: the data comes from the
            ' target device's AbbrCollection.
            Dim reqOperation As Integer = 0
            Dim startFlg As Integer = 0
            Dim size As Integer = 1000

            'リクエスト用データ生成
            Dim lstParams As DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData
            Dim sendCvs As Boolean = True

            Dim reqBuf As Hashtable
            Dim fileIDBuf As Hashtable

            Dim response As String

            lstParams = New DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData()

            Dim attachmentFile As String

            ''  attachmentfileはsingleで作られるファイルを入力
            attachmentFile = getAttachFileName("tmppkgap0") ' add "0" at last for the "1.0.x" version generate temp file

            ''ファイルIDとHashTableの紐付け情報
            reqBuf = New Hashtable
            fileIDBuf = New Hashtable

            Try
                '通信パラメータの設定
                lstParams.OperatorInfo.AuthKey = Me.m_AuthKey
                lstParams.LockKey = Me.m_LockKey
                lstParams.RequestItem = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.RequestItemEnum.Photo
                lstParams.ReportInfo.Enable = DRADEVIO.bt.psa.v4.Utility.Message.CReportInfo.EnableEnum.On
                lstParams.ReportInfo.Address = Me.m_MyAddress
                ' Call setup to toAPi
                lstParams.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' Add rather than Delete is the operation here. Format and StartFlag are the same
                ' as in the delete requests.
                lstParams.Operation = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                lstParams.FileFormat = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                lstParams.StartFlag = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                'ファイルID設定
                Me.m_FileID = Me.m_FileID + 1
                lstParams.FileID = Me.m_FileID

                Dim XmlData As String = CXmlSerializeUtility.GetSerializedXml(lstParams, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder decides which Abbr records carry photo data. It fills reqBuf with
                ' the ones written to the attachment.
                CMessageUtility.MakeAbbrPhotoPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString(), Me.m_ProductName, attachmentFile, Me.m_targetDevice.DeviceData.Address.AbbrCollection, reqBuf)
                ' If the builder put nothing in reqBuf, nothing is sent and True is returned. The
                ' file ID taken above stays used, nothing is stored under it, and Finally still
                ' deletes any temp file.
                If reqBuf Is Nothing OrElse reqBuf.Count = 0 Then Return True
                Me.myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", XmlData)
                response = Me.m_Req.Request("AppReqSetPackageData", startFlg, size, XmlData, attachmentFile, sendCvs)
                Me.myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", response)
                ''  result is add to m_Response for record last result
                Me.m_Response = response

                ' Stored under "SetPhotoDataMsg" so this entry can be told apart from the delete
                ' requests.
                fileIDBuf.Add("SetPhotoDataMsg", reqBuf)
                Me.m_HashTableFileID.Item(Me.m_FileID) = fileIDBuf

                myLogger.log(attachmentFile, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")
                ' finish change
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("Photo"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    ' Logged as "SetPackageData" rather than "DeletePackageData", because this
                    ' request adds data.
                    Me.log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                If File.Exists(attachmentFile) Then
                    File.Delete(attachmentFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Packageの削除を行う
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track情報</param>
        ''' <returns>True(Success)/False(Fail)</returns>
        ''' <remarks>
        ''' HashTable_TrackID
        '''  Key:ファイルID
        '''  Val:Key=UserID  Val:User info Address
        ''' </remarks>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection _
                                            , ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            ' Both early returns here leave the ByRef executedCount unchanged, since the Finally
            ' block that sets it has not been entered.
            If IsSupportTrack() = False Then Return True
            ' A null or empty track collection sends nothing and returns True.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then Return True

            Dim reqOperation As Integer = 0
            Dim startFlg As Integer = 0
            Dim size As Integer = 1000

            'リクエスト用データ生成
            Dim lstParams As DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData
            Dim sendCvs As Boolean = True

            Dim reqBuf As Hashtable

            Dim fileIDBuf As Hashtable

            Dim response As String


            lstParams = New DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData()

            Dim attachmentFile As String

            ''  attachmentfileはsingleで作られるファイルを入力
            attachmentFile = getAttachFileName("tmppkgtd0")    ' add "0" at last for the "1.0.x" version generate temp file

            ''ファイルIDとHashTableの紐付け情報
            reqBuf = New Hashtable
            fileIDBuf = New Hashtable


            Try

                '通信パラメータの設定
                lstParams.OperatorInfo.AuthKey = Me.m_AuthKey
                lstParams.LockKey = Me.m_LockKey
                ' The request item is Track, with the operation set to Delete below.
                lstParams.RequestItem = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.RequestItemEnum.Track
                lstParams.ReportInfo.Enable = DRADEVIO.bt.psa.v4.Utility.Message.CReportInfo.EnableEnum.On
                lstParams.ReportInfo.Address = Me.m_MyAddress
                ' Call setup to toAPi
                lstParams.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                lstParams.Operation = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                lstParams.FileFormat = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                lstParams.StartFlag = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                'ファイルID設定
                Me.m_FileID = Me.m_FileID + 1
                lstParams.FileID = Me.m_FileID

                Dim XmlData As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(lstParams, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder writes the CSV from _TrackInfoCollection alone; no device collection
                ' is passed in.
                CMessageUtility.MakeTrackPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString(), Me.m_ProductName, attachmentFile, _
                                                                _TrackInfoCollection, reqBuf)

                ' Here the entry is stored before the request is sent, unlike the other functions.
                ' So m_HashTableFileID holds the file ID even if Request throws.
                fileIDBuf.Add("DeleteTrackMsg", reqBuf)
                Me.m_HashTableFileID.Item(Me.m_FileID) = fileIDBuf

                Me.myLogger.XmlLog("DeleteTrackByPackage_In", XmlData)
                ' Sent with the same fixed startFlg and size as every other package call in this
                ' class.
                response = Me.m_Req.Request("AppReqSetPackageData", startFlg, size, XmlData, attachmentFile, sendCvs)
                Me.myLogger.XmlLog("DeleteTrackByPackage_Out", response)
                ''  result is add to m_Response for record last result
                Me.m_Response = response

                myLogger.log(attachmentFile, "DeleteTrackByPackage_AttachmentFile", "")
                ' finish change
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    ' The failure is logged under the "TrackSetting" resource after the fault is
                    ' stored.
                    Me.log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Assigning executedCount in Finally gives the caller's variable the value of
                ' reqOperation on every exit from the Try, including exceptions.
                executedCount = reqOperation
                If File.Exists(attachmentFile) Then
                    File.Delete(attachmentFile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Packageの削除を行う
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザー情報</param>
        ''' <returns>True(Success)/False(Fail)</returns>
        ''' <remarks>
        ''' HashTable_UserID
        '''  Key:ファイルID
        '''  Val:Key=UserID  Val:User info Address
        ''' </remarks>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection _
                                            , ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' Needs user support. Unsupported devices and empty collections both return True
            ' before any file ID is taken.
            If IsSupportUser() = False Then Return True
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

            Dim reqOperation As Integer = 0
            Dim startFlg As Integer = 0
            Dim size As Integer = 1000

            'リクエスト用データ生成
            Dim lstParams As DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData
            Dim sendCvs As Boolean = True

            Dim reqBuf As Hashtable

            Dim fileIDBuf As Hashtable

            Dim response As String

            Dim attachmentFile As String

            lstParams = New DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData()

            '  attachmentfileはsingleで作られるファイルを入力
            'partialの修正漏れ(sgkOop#142)
            attachmentFile = getAttachFileName("tmppkgud0")    ' add "0" at last for the "1.0.x" version generate temp file

            ''ファイルIDとHashTableの紐付け情報
            reqBuf = New Hashtable
            fileIDBuf = New Hashtable

            Try
                '通信パラメータの設定
                lstParams.OperatorInfo.AuthKey = Me.m_AuthKey
                lstParams.LockKey = Me.m_LockKey

                ' UserAuth is the request item for removing user entries.
                lstParams.RequestItem = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.RequestItemEnum.UserAuth
                lstParams.ReportInfo.Enable = DRADEVIO.bt.psa.v4.Utility.Message.CReportInfo.EnableEnum.On
                lstParams.ReportInfo.Address = Me.m_MyAddress
                ' Call setup to toAPi
                lstParams.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                lstParams.Operation = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                lstParams.FileFormat = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                lstParams.StartFlag = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                'ファイルID設定
                Me.m_FileID = Me.m_FileID + 1
                lstParams.FileID = Me.m_FileID

                Dim XmlData As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(lstParams, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The CSV is built from _UserInfoCollection and the matching entries are recorded
                ' in reqBuf.
                DRADEVIO.bt.psa.v4.Utility.CMessageUtility.MakeUserPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString(), Me.m_ProductName, attachmentFile, _
                                                                _UserInfoCollection, reqBuf)

                Me.myLogger.XmlLog("DeleteUserByPackage_In", XmlData)
                ' The raw reply is logged and kept in m_Response before the ACK check.
                response = Me.m_Req.Request("AppReqSetPackageData", startFlg, size, XmlData, attachmentFile, sendCvs)
                Me.myLogger.XmlLog("DeleteUserByPackage_Out", response)
                ''  result is add to m_Response for record last result
                Me.m_Response = response

                ' This entry is stored only after the request returns; an exception from Request
                ' leaves no entry for this file ID.
                fileIDBuf.Add("DeleteUserAuthSettingMsg", reqBuf)
                Me.m_HashTableFileID.Item(Me.m_FileID) = fileIDBuf

                myLogger.log(attachmentFile, "DeleteUserByPackage_AttachmentFile", "")
                ' finish change
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' As in DeleteTrackByPackage, executedCount is written on every exit from the Try.
                executedCount = reqOperation
                If File.Exists(attachmentFile) Then
                    File.Delete(attachmentFile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Delete UserAuthData ByPackage
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection) As Boolean

            ' Needs both user support and auth-device support before anything else is checked.
            If IsSupportUser() = False Then Return True
            If IsSupportAuthDevice() = False Then Return True
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

            '認証デバイス
            Dim authType As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType()

            Dim reqOperation As Integer = 0
            Dim startFlg As Integer = 0
            Dim size As Integer = 1000

            'リクエスト用データ生成
            Dim lstParams As DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData
            Dim sendCvs As Boolean = True

            Dim reqBuf As Hashtable
            Dim fileIDBuf As Hashtable

            Dim response As String

            Dim attachmentFile As String

            lstParams = New DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData()
            Dim count As Integer = 0
            ''  attachmentfileはsingleで作られるファイルを入力
            attachmentFile = getAttachFileName("tmppkgz0")    ' add "0" at last for the "1.0.x" version generate temp file

            ''ファイルIDとHashTableの紐付け情報
            reqBuf = New Hashtable
            fileIDBuf = New Hashtable

            Try
                '通信パラメータの設定
                lstParams.OperatorInfo.AuthKey = Me.m_AuthKey
                lstParams.LockKey = Me.m_LockKey

                ' Biometric selects BiometricAuthData, and None sends nothing.
                Select Case authType
                    Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        lstParams.RequestItem = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.RequestItemEnum.BiometricAuthData

                    Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        ' Returning here happens before m_FileID is bumped, so no file ID is used;
                        ' Finally still runs and removes any temp file.
                        Return True

                    Case Else
                        ' Any auth data type other than Biometric and None is sent as
                        ' CardAuthData.
                        lstParams.RequestItem = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                lstParams.ReportInfo.Enable = DRADEVIO.bt.psa.v4.Utility.Message.CReportInfo.EnableEnum.On
                lstParams.ReportInfo.Address = Me.m_MyAddress
                ' Call setup to toAPi
                lstParams.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                lstParams.Operation = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                lstParams.FileFormat = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                lstParams.StartFlag = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                'ファイルID設定
                Me.m_FileID = Me.m_FileID + 1
                lstParams.FileID = Me.m_FileID

                Dim XmlData As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(lstParams, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' Unlike the other builders, this one also receives authType, so the CSV is
                ' written for the selected kind of auth data.
                DRADEVIO.bt.psa.v4.Utility.CMessageUtility.MakeAuthDataPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString(), Me.m_ProductName, attachmentFile, _
                                                                _UserInfoCollection, authType, reqBuf)

                Me.myLogger.XmlLog("DeleteUserAuthDataByPackage_In", XmlData)
                response = Me.m_Req.Request("AppReqSetPackageData", startFlg, size, XmlData, attachmentFile, sendCvs)
                Me.myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", response)
                ''  result is add to m_Response for record last result
                Me.m_Response = response

                ' Keyed "DeleteUserAuthDataMsg" and stored after the reply, as in
                ' DeleteUserByPackage.
                fileIDBuf.Add("DeleteUserAuthDataMsg", reqBuf)
                Me.m_HashTableFileID.Item(Me.m_FileID) = fileIDBuf

                myLogger.log(attachmentFile, "DeleteUserAuthDataByPackage_AttachmentFile", "")
                ' finish change
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    ' The failure is logged under the "UserAuthData" resource after the fault is
                    ' recorded.
                    Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Only this function logs a failure when an exception is caught; the others return
                ' False silently.
                Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                If File.Exists(attachmentFile) Then
                    File.Delete(attachmentFile)
                End If
            End Try

        End Function


    End Class

End Namespace
