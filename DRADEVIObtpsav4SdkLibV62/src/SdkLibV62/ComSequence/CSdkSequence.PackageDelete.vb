' Sends package-mode requests to the target device: deletes for program keys, Abbr Smime settings,
' program-key Smime settings, track settings and user settings, plus one add request for Abbr
' photo data. Every public method follows the same sequence. It returns True early when the
' feature is unsupported or there is nothing to send. Otherwise it fills a CAppReqSetPackageData
' message, takes the next m_FileID and serializes the message. CMessageUtility then writes the CSV
' package into a temp file and fills a hashtable with the items it packed, and both are sent
' through m_Req before the reply is checked for an Ack. The packed items go into m_HashTableFileID
' under that file ID, the raw reply into m_Response and any fault into m_Fault. Logged requests
' pass through MaskAuthKeyForLog, and the temp file is removed in Finally.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger

Namespace SdkLibV62.ComSequence

    Partial Public MustInherit Class CSdkSequence

        '本バージョンで扱うデータオブジェクト
        'ログインしている装置
        '内部で送受信に使用するオブジェクト
        '機能実行の返答
        '内部で使用
        'Log
        '

        ' テーブル追加

        ''' <summary>
        ''' ログ出力用に要求電文中の認証キーを伏せる
        ''' </summary>
        Private Function MaskAuthKeyForLog(ByVal request As String) As String
            ' Returns the input unchanged when there is no request or no auth key to hide, because
            ' String.Replace throws on an empty search string.
            If request Is Nothing OrElse String.IsNullOrEmpty(m_AuthKey) Then Return request
            ' String.Replace is ordinal and case-sensitive and replaces every occurrence. With the
            ' key abc123, the text <AuthKey>abc123</AuthKey> is logged as
            ' <AuthKey>********</AuthKey>, and the same characters anywhere else in the request
            ' are masked too.
            Return request.Replace(m_AuthKey, "********")
        End Function

        '切り替え対応_S_2020.11.11
#Region "プログラムキー削除 パッケージモード"
        ''' <summary>
        ''' プログラムキーの削除 (パッケージモード)
        ''' </summary>
        ''' <param name="executedCount">削除した件数</param>
        ''' <param name="dProgressValue">メッセージ制御クラスで使用する進捗率</param>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer,
                                                  Optional ByVal dProgressValue As Double = 0) As Boolean
            ' プログラムキーが使用できない場合は即終了
            If Not isSupportProgramKey() Then Return True
            ' Starts at 0 and is copied into the ByRef executedCount in Finally, so the argument
            ' is set on every path that enters Try. The early return above leaves it untouched.
            Dim myExecutedCount As Integer = 0

            ' Of these locals, TimeOut, myIndexStart and myStartFlag are the ones passed on to
            ' m_Req.Request.
            Dim TimeOut As Integer
            Dim myTime As Integer
            Dim myPackageCount As Integer
            Dim myIndexStart As Integer
            Dim myStartFlag As Boolean
            '
            Dim objectReq As Utility.Message.CAppReqSetPackageData
            '
            Dim myResponse As String
            'Tempファイル名
            Dim myAttachFileName As String
            '
            Dim mRetVal As Boolean
            '
            Dim mHashDeleteData As Hashtable ' プログラムキーデータの手動送信時にデリートするデータ
            ' Wraps mHashDeleteData under a single named key, so the entry stored in
            ' m_HashTableFileID is itself a hashtable keyed by message kind.
            Dim mHashTable As Hashtable

            'propertyのパラメータいじる                
            TimeOut = 1000
            '
            myTime = 0
            myPackageCount = 0
            myIndexStart = 0
            myStartFlag = True
            objectReq = New Utility.Message.CAppReqSetPackageData
            'Tempファイル名作成　複数回の実行に備え連番にする。

            myAttachFileName = getAttachFileName("tmppkgpd0")

            mHashDeleteData = New Hashtable
            mHashTable = New Hashtable
            ' Everything from filling the message to checking the reply sits inside Try, so any
            ' exception, including a failed cast of m_OapVersion, ends as False.
            Try
                'パラメータの設定
                objectReq.OperatorInfo.AuthKey = m_AuthKey
                ' The auth key and lock key come from the logged-in session state and are copied
                ' into every request this class builds here.
                objectReq.LockKey = m_LockKey
                '
                objectReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramKey
                '
                objectReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                ' The report target is this side's address and current callback port, taken from
                ' instance fields that must already be set when the method runs.
                objectReq.ReportInfo.Address = m_MyAddress
                objectReq.ReportInfo.PortNo = m_CurrentCallbackPort

                ' Delete, CSV and StartFlag Off are the same in all five delete methods; only the
                ' photo write uses Add.
                objectReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objectReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objectReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' The file ID is taken before the package is built, so a call that reaches this
                ' line consumes a number even when it later returns early. For example, m_FileID 4
                ' becomes 5, the request carries 5 and the packed items are filed under 5.
                m_FileID = m_FileID + 1
                objectReq.FileID = m_FileID

                Dim mRequest As String
                Dim mResponse As String

                ' The XML holds only the message header fields set above; the items to delete
                ' travel in the attached package file built next.
                mRequest = Utility.CXmlSerializeUtility.GetSerializedXml(objectReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                '

                ' パッケージ要求ファイル作成　プログラムキーの場合は登録されていてもDeleteコマンドを送信するのでエラーにならない。	
                Utility.CMessageUtility.MakeProgramPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, myAttachFileName, m_targetDevice.DeviceData.Address.ProgramKeyCollection, mHashDeleteData)


                ' 削除データがない場合は成功とする
                If mHashDeleteData Is Nothing OrElse mHashDeleteData.Count = 0 Then
                    ' Nothing was packed, so no request is sent and the call counts as success.
                    ' Finally still deletes the temp file, and m_FileID stays advanced.
                    Return True
                End If


                ' Only the request is masked; the response on the next log line is written as
                ' received.
                myLogger.XmlLog("DeleteProgramKeyByPackage_In", MaskAuthKeyForLog(mRequest))
                'パッケージ在庫データセット
                mResponse = m_Req.Request("AppReqSetPackageData", myIndexStart, TimeOut, mRequest, myAttachFileName, myStartFlag)
                ' m_Response keeps the raw reply whether or not it is an Ack, so callers can
                ' inspect it after a False result.
                m_Response = mResponse
                myLogger.XmlLog("DeleteProgramKeyByPackage_Out", mResponse)
                ' Runs before Finally deletes the temp file, so the path still refers to an
                ' existing file at this point.
                myLogger.log(myAttachFileName, "DeleteProgramKeyByPackage_AttachmentFile", "")

                ' The packed items are stored before the reply is checked, so the entry under this
                ' file ID is kept even when the device answers with a fault.
                mHashTable.Add("DeleteProgramKeyMsg", mHashDeleteData)
                ' The outer table is keyed by the file ID sent in the request. A later lookup with
                ' that ID returns the table holding DeleteProgramKeyMsg.
                m_HashTableFileID(m_FileID) = mHashTable ' 削除データを記憶

                'ここから結果の確認と記憶。
                If Utility.CMessageUtility.IsAck(mResponse, m_MessageNamespace) Then
                    ' GetMessageResource supplies the item name for the log line; the operation
                    ' tag DeletePackageData is shared by all the delete methods.
                    log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    ' On a non-Ack reply the fault is parsed into m_Fault first, and
                    ' GetOpenApiError is then called with that field already set.
                    m_Fault = Utility.CMessageUtility.GetFault(mResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    ' Returning False skips the final Return True, but Finally still runs and
                    ' removes the temp file.
                    Return False

                End If
                '
                Return True
            Catch ex As Exception
                ' Any exception, from building the package, serializing or sending, ends as False.
                ' m_Fault is cleared on this path, so it holds nothing an earlier call left there,
                ' and the failure is logged.
                m_Fault = Nothing
                ' The catch path logs the failure with the same tag and item name as a Nack, so
                ' the log alone does not tell the two apart.
                log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                ' The exception itself is not logged or rethrown; the caller sees only False.
                Return False

            Finally
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '引数用の変数に結果を記憶
                executedCount = myExecutedCount

                '
                '後処理
                If System.IO.File.Exists(myAttachFileName) Then
                    ' A failed delete of the temp file is swallowed, so it cannot replace the
                    ' result the method is returning.
                    Try
                        System.IO.File.Delete(myAttachFileName)
                    Catch ex As Exception
                    End Try
                End If

            End Try


        End Function
#End Region
        '切り替え対応_E_2020.11.11

        '切り替え対応_S_2020.11.12
#Region "Smime削除 パッケージモード"
        ''' <summary>
        ''' Smime情報の削除  (パッケージモード)
        ''' </summary>
        ''' <param name="smimeDataList">MFPからのデータ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrSmimeByPackage(smimeDataList As DataObjectV62.Device.Address.Parameter.CSMimeSettingList) As Boolean
            ' アドレス帳関連以外は即終了
            If Not isSupportAbbr() Then Return True
            ' A null or empty list ends as success before any file ID is taken or temp file is
            ' named.
            If smimeDataList Is Nothing OrElse
               smimeDataList.Count = 0 Then
                Return True
            End If

            Dim myExecutedCount As Integer = 0
            Dim TimeOut As Integer
            Dim myTime As Integer
            Dim myPackageCount As Integer
            Dim myIndexStart As Integer
            Dim myStartFlag As Boolean
            '
            Dim objectReq As Utility.Message.CAppReqSetPackageData
            '
            Dim myResponse As String
            'Tempファイル名
            Dim myAttachFileName As String
            '
            Dim mRetVal As Boolean
            '
            Dim mHashDeleteData As Hashtable
            Dim mHashTable As Hashtable

            'propertyのパラメータいじる                
            TimeOut = 1000
            '
            myTime = 0
            myPackageCount = 0
            myIndexStart = 0
            myStartFlag = True
            objectReq = New Utility.Message.CAppReqSetPackageData
            ' Each method uses its own prefix for the temp file name, so the kinds of package do
            ' not share a name.
            myAttachFileName = getAttachFileName("tmppkgsad0")
            mHashDeleteData = New Hashtable
            mHashTable = New Hashtable
            Try
                'パラメータの設定
                objectReq.OperatorInfo.AuthKey = m_AuthKey
                objectReq.LockKey = m_LockKey

                '
                objectReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                '
                objectReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objectReq.ReportInfo.Address = m_MyAddress
                objectReq.ReportInfo.PortNo = m_CurrentCallbackPort
                ' The request item set above is AbbrSmime and the package is built against the
                ' device's AbbrCollection as well as the given list.
                objectReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objectReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objectReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' Same file-ID step as the program-key delete: the counter is advanced once per
                ' call that reaches here.
                m_FileID = m_FileID + 1
                objectReq.FileID = m_FileID

                Dim mRequest As String
                Dim mResponse As String


                mRequest = Utility.CXmlSerializeUtility.GetSerializedXml(objectReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                '
                ' パッケージ要求ファイル作成
                Utility.CMessageUtility.MakeAbbrSmimePackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, myAttachFileName, smimeDataList, m_targetDevice.DeviceData.Address.AbbrCollection, mHashDeleteData)
                ' Unlike the program-key delete, there is no check on mHashDeleteData here. Once
                ' smimeDataList has items, the request is sent whatever the builder packed.
                myLogger.XmlLog("DelteAbbrSmimeByPackage_In", MaskAuthKeyForLog(mRequest))
                'パッケージ在庫データセット

                mResponse = m_Req.Request("AppReqSetPackageData", myIndexStart, TimeOut, mRequest, myAttachFileName, myStartFlag)
                ' The response is logged before m_Response is set; the order differs from the
                ' program-key method but both happen before the Ack check.
                myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", mResponse)
                m_Response = mResponse
                ' Stored under DeleteSMimeMsg, the same key the program-key Smime delete uses; the
                ' file ID keeps the two calls apart.
                mHashTable.Add("DeleteSMimeMsg", mHashDeleteData)
                m_HashTableFileID(m_FileID) = mHashTable 'オブジェクト格納
                myLogger.log(myAttachFileName, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                'ここから結果の確認と記憶。
                If Utility.CMessageUtility.IsAck(mResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    ' Fault handling matches the other methods: parse into m_Fault, call
                    ' GetOpenApiError, log, return False.
                    m_Fault = Utility.CMessageUtility.GetFault(mResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False

                End If
                '
                Return True
            Catch ex As Exception
                ' Clearing m_Fault means a fault from an earlier call cannot be read as the cause
                ' of this failure.
                m_Fault = Nothing
                log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                Return False

            Finally
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '後処理
                If System.IO.File.Exists(myAttachFileName) Then
                    ' An exception from File.Delete is not caught here, so it leaves the method in
                    ' place of the return value.
                    System.IO.File.Delete(myAttachFileName)
                End If

            End Try


        End Function
#End Region
        '切り替え対応_E_2020.11.12

        '切り替え対応_S_2020.11.13
#Region "プログラムキーSmimw削除 パッケージモード"
        ''' <summary>
        ''' ProgramKeysmime情報の削除(パッケージモード)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeySmimeByPackage(smimeDataList As DataObjectV62.Device.Address.Parameter.CSMimeSettingList) As Boolean
            ' プログラムキー登録が使用できない場合は即終了
            If Not isSupportProgramKey() Then Return True
            ' Gated on program-key support rather than Abbr support, because the package is built
            ' against ProgramKeyCollection.
            If smimeDataList Is Nothing OrElse
               smimeDataList.Count = 0 Then
                Return True
            End If
            '
            Dim myExecutedCount As Integer = 0
            Dim TimeOut As Integer
            Dim myTime As Integer
            Dim myPackageCount As Integer
            Dim myIndexStart As Integer
            Dim myStartFlag As Boolean
            Dim objectReq As Utility.Message.CAppReqSetPackageData
            Dim myResponse As String
            Dim myAttachFileName As String
            Dim mRetVal As Boolean
            Dim mHashDeleteData As Hashtable
            Dim mHashTable As Hashtable

            'propertyのパラメータいじる                
            TimeOut = 1000
            myTime = 0
            myPackageCount = 0
            myIndexStart = 0
            myStartFlag = True
            objectReq = New Utility.Message.CAppReqSetPackageData
            ' Temp files for this method use the tmppkgspd0 prefix.
            myAttachFileName = getAttachFileName("tmppkgspd0")
            mHashDeleteData = New Hashtable
            mHashTable = New Hashtable
            Try
                'パラメータの設定
                objectReq.OperatorInfo.AuthKey = m_AuthKey
                objectReq.LockKey = m_LockKey
                '
                objectReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                '
                objectReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objectReq.ReportInfo.Address = m_MyAddress
                objectReq.ReportInfo.PortNo = m_CurrentCallbackPort
                objectReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objectReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objectReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                objectReq.FileID = m_FileID

                Dim mRequest As String
                Dim mResponse As String

                mRequest = Utility.CXmlSerializeUtility.GetSerializedXml(objectReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                '
                ' パッケージ要求ファイル作成
                Utility.CMessageUtility.MakeProgramKeySmimePackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, myAttachFileName, smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, mHashDeleteData)
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", MaskAuthKeyForLog(mRequest))
                'パッケージ在庫データセット

                mResponse = m_Req.Request("AppReqSetPackageData", myIndexStart, TimeOut, mRequest, myAttachFileName, myStartFlag)
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", mResponse)
                m_Response = mResponse
                ' Same DeleteSMimeMsg key as the Abbr Smime delete; the request item ProgramSmime
                ' and the file ID tell them apart.
                mHashTable.Add("DeleteSMimeMsg", mHashDeleteData)
                m_HashTableFileID(m_FileID) = mHashTable 'オブジェクト格納
                myLogger.log(myAttachFileName, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                'ここから結果の確認と記憶。
                If Utility.CMessageUtility.IsAck(mResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(mResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False

                End If
                '
                Return True
            Catch ex As Exception
                ' This catch neither logs nor touches m_Fault, so m_Fault keeps whatever value it
                ' held before the call.
                Return False

            Finally
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '後処理
                If System.IO.File.Exists(myAttachFileName) Then
                    ' As in the Abbr Smime delete, an exception from File.Delete is not caught and
                    ' propagates to the caller.
                    System.IO.File.Delete(myAttachFileName)
                End If

            End Try

        End Function
#End Region
        '切り替え対応_E_2020.11.13

        '切り替え対応_S_2020.11.13
#Region "アドレス帳顔写真書き込み パッケージモード"
        ''' <summary>
        ''' Address帳顔写真情報の書き込み(パッケージモード)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrPhotoDataByPackage() As Boolean

            ' Both Abbr support and photo support must hold; if either check fails, the method
            ' returns True without building anything.
            If Not isSupportAbbr() Then Return True
            If Not isSupportPhotoData() Then Return True

            Dim myExecutedCount As Integer = 0

            Dim TimeOut As Integer
            Dim myTime As Integer
            Dim myPackageCount As Integer
            Dim myIndexStart As Integer
            Dim myStartFlag As Boolean
            '
            Dim objectReq As Utility.Message.CAppReqSetPackageData
            '
            Dim myResponse As String
            'Tempファイル名
            Dim myAttachFileName As String
            '
            Dim mRetVal As Boolean
            '
            Dim mHashDeleteData As Hashtable
            Dim mHashTable As Hashtable

            'propertyのパラメータいじる                
            TimeOut = 1000
            '
            myTime = 0
            myPackageCount = 0
            myIndexStart = 0
            myStartFlag = True
            objectReq = New Utility.Message.CAppReqSetPackageData
            'Tempファイル名作成　複数回の実行に備え連番にする。

            myAttachFileName = getAttachFileName("tmppkgap0")

            mHashDeleteData = New Hashtable
            mHashTable = New Hashtable
            Try
                'パラメータの設定
                objectReq.OperatorInfo.AuthKey = m_AuthKey
                objectReq.LockKey = m_LockKey
                '
                objectReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Photo
                '
                objectReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objectReq.ReportInfo.Address = m_MyAddress
                objectReq.ReportInfo.PortNo = m_CurrentCallbackPort

                ' Add is the only operation in this file that is not Delete; the device receives
                ' the photo data as additions.
                objectReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                objectReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objectReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                objectReq.FileID = m_FileID

                Dim mRequest As String
                Dim mResponse As String

                mRequest = Utility.CXmlSerializeUtility.GetSerializedXml(objectReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                '
                '書き込み中身のリスト編集　データがない場合は終了フラグが立つ
                ' ここで処理対象となるデータの判定
                '（get時のデータが設定されているのではなく、この処理実施周期の間に変わったデータがパッケージに載る、とのとこ）
                'パッケージ要求ファイル作成	
                Utility.CMessageUtility.MakeAbbrPhotoPackageData(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, myAttachFileName, m_targetDevice.DeviceData.Address.AbbrCollection, mHashDeleteData)


                ' 書き込みデータがない場合は成功とする
                If mHashDeleteData Is Nothing OrElse mHashDeleteData.Count = 0 Then
                    ' No photo data was packed, so nothing is sent and the call counts as success.
                    ' The file ID stays consumed, and Finally cleans up the temp file.
                    Return True
                End If


                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", MaskAuthKeyForLog(mRequest))
                'パッケージ在庫データセット
                mResponse = m_Req.Request("AppReqSetPackageData", myIndexStart, TimeOut, mRequest, myAttachFileName, myStartFlag)
                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", mResponse)

                m_Response = mResponse
                ' mHashDeleteData here holds the photo items that were written, filed under
                ' SetPhotoDataMsg rather than a delete key.
                mHashTable.Add("SetPhotoDataMsg", mHashDeleteData)
                m_HashTableFileID(m_FileID) = mHashTable 'オブジェクト格納
                myLogger.log(myAttachFileName, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")
                'ここから結果の確認と記憶。
                If Utility.CMessageUtility.IsAck(mResponse, m_MessageNamespace) Then
                    ' Logged with the SetPackageData tag instead of DeletePackageData, which
                    ' matches the Add operation.
                    log("SetPackageData", True, GetMessageResource("Photo"))
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(mResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False

                End If
                '
                Return True
            Catch ex As Exception
                ' Returns False without logging, and m_Fault is left as it was before the call.
                Return False

            Finally
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '後処理
                If System.IO.File.Exists(myAttachFileName) Then
                    ' An exception from File.Delete is not caught and propagates to the caller.
                    System.IO.File.Delete(myAttachFileName)
                End If
            End Try
        End Function

#End Region
        '切り替え対応_E_2020.11.13

        '切り替え対応_S_2020.11.17
#Region "Track削除 パッケージモード"
        ''' <summary>
        ''' Track情報の削除  (パッケージモード)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteTrackByPackage(_TrackInfoCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean
            ' Trackが使用できない場合は即終了
            If Not isSupportTrack() Then Return True
            ' Returns True before Try when track is unsupported or the collection is null or
            ' empty, so executedCount is not assigned on these paths.
            If _TrackInfoCollection Is Nothing OrElse
               _TrackInfoCollection.Count = 0 Then
                Return True
            End If
            '
            Dim myExecutedCount As Integer = 0
            Dim TimeOut As Integer
            Dim myTime As Integer
            Dim myPackageCount As Integer
            Dim myIndexStart As Integer
            Dim myStartFlag As Boolean
            Dim objectReq As Utility.Message.CAppReqSetPackageData
            Dim myResponse As String
            Dim myAttachFileName As String
            Dim mRetVal As Boolean
            Dim mHashDeleteData As Hashtable
            Dim mHashTable As Hashtable

            'propertyのパラメータいじる                
            TimeOut = 1000
            myTime = 0
            myPackageCount = 0
            myIndexStart = 0
            myStartFlag = True
            objectReq = New Utility.Message.CAppReqSetPackageData
            myAttachFileName = getAttachFileName("tmppkgtd0")
            mHashDeleteData = New Hashtable
            mHashTable = New Hashtable
            Try
                'パラメータの設定
                objectReq.OperatorInfo.AuthKey = m_AuthKey
                objectReq.LockKey = m_LockKey
                ' RequestItem Track is set together with the same report, Delete, CSV and
                ' StartFlag values used by the other deletes.
                objectReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Track
                objectReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objectReq.ReportInfo.Address = m_MyAddress
                objectReq.ReportInfo.PortNo = m_CurrentCallbackPort
                objectReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objectReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objectReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                objectReq.FileID = m_FileID

                Dim mRequest As String
                Dim mResponse As String

                mRequest = Utility.CXmlSerializeUtility.GetSerializedXml(objectReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                '
                ' パッケージ要求ファイル作成
                Utility.CMessageUtility.MakeTrackPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, myAttachFileName, _TrackInfoCollection, mHashDeleteData)
                ' This method stores the packed items before sending, unlike the others, so the
                ' entry under this file ID exists even if Request throws.
                mHashTable.Add("DeleteTrackMsg", mHashDeleteData)
                ' m_FileID was advanced just above, so the table is filed under the ID carried in
                ' this request.
                m_HashTableFileID(m_FileID) = mHashTable 'オブジェクト格納
                myLogger.XmlLog("DeleteTrackByPackage_In", MaskAuthKeyForLog(mRequest))
                'パッケージ在庫データセット

                mResponse = m_Req.Request("AppReqSetPackageData", myIndexStart, TimeOut, mRequest, myAttachFileName, myStartFlag)
                myLogger.XmlLog("DeleteTrackByPackage_Out", mResponse)
                m_Response = mResponse
                myLogger.log(myAttachFileName, "DeleteTrackByPackage_AttachmentFile", "")
                'ここから結果の確認と記憶。
                If Utility.CMessageUtility.IsAck(mResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(mResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False

                End If
                '
                Return True
            Catch ex As Exception
                ' Returns False without logging; Finally still copies 0 into executedCount and
                ' removes the temp file.
                Return False

            Finally
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '引数用の変数に結果を記憶
                executedCount = myExecutedCount
                '
                '後処理
                If System.IO.File.Exists(myAttachFileName) Then
                    ' An exception from File.Delete is not caught here and would leave the method
                    ' after executedCount has already been set.
                    System.IO.File.Delete(myAttachFileName)
                End If

            End Try

        End Function

#End Region
        '切り替え対応_E_2020.11.17

        '切り替え対応_S_2020.11.18
#Region "User削除 パッケージモード"
        ''' <summary>
        ''' User情報の削除  (パッケージモード)
        ''' </summary>
        ''' <param name="executedCount"></param>
        ''' <param name="_UserInfoCollection"></param>
        ''' <param name="dProgressValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteUserByPackage(_UserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean
            ' ユーザーが使用できない場合は即終了
            If Not isSupportUser() Then Return True
            ' A null or empty user collection ends as success before any request state is created,
            ' and executedCount is not assigned.
            If _UserInfoCollection Is Nothing OrElse
               _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim myExecutedCount As Integer = 0
            Dim TimeOut As Integer
            Dim myTime As Integer
            Dim myPackageCount As Integer
            Dim myIndexStart As Integer
            Dim myStartFlag As Boolean
            '
            Dim objectReq As Utility.Message.CAppReqSetPackageData
            '
            Dim myResponse As String
            'Tempファイル名
            Dim myAttachFileName As String
            '
            Dim mRetVal As Boolean
            '
            Dim mHashDeleteData As Hashtable ' 在庫削除
            Dim mHashTable As Hashtable

            'propertyのパラメータいじる                
            TimeOut = 1000
            '
            myTime = 0
            myPackageCount = 0
            myIndexStart = 0
            myStartFlag = True
            objectReq = New Utility.Message.CAppReqSetPackageData
            'Tempファイル名作成　複数回の実行に備え連番にする。

            myAttachFileName = getAttachFileName("tmppkgud0")

            mHashDeleteData = New Hashtable
            mHashTable = New Hashtable
            Try
                'パラメータの設定
                objectReq.OperatorInfo.AuthKey = m_AuthKey
                objectReq.LockKey = m_LockKey

                'パラメータの設定
                '
                objectReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.UserAuth
                '
                objectReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objectReq.ReportInfo.Address = m_MyAddress
                objectReq.ReportInfo.PortNo = m_CurrentCallbackPort

                objectReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objectReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objectReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                objectReq.FileID = m_FileID

                Dim mRequest As String
                Dim mResponse As String

                mRequest = Utility.CXmlSerializeUtility.GetSerializedXml(objectReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                '
                ' パッケージ要求ファイル作成
                Utility.CMessageUtility.MakeUserPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, myAttachFileName, _UserInfoCollection, mHashDeleteData)
                myLogger.XmlLog("DeleteUserByPackage_In", MaskAuthKeyForLog(mRequest))
                'パッケージ在庫データセット
                mResponse = m_Req.Request("AppReqSetPackageData", myIndexStart, TimeOut, mRequest, myAttachFileName, myStartFlag)
                myLogger.XmlLog("DeleteUserByPackage_Out", mResponse)
                m_Response = mResponse

                ' Stored after the send under DeleteUserAuthSettingMsg, so an exception from
                ' Request leaves no entry for this file ID.
                mHashTable.Add("DeleteUserAuthSettingMsg", mHashDeleteData)
                m_HashTableFileID(m_FileID) = mHashTable ' 削除データを記憶
                myLogger.log(myAttachFileName, "DeleteUserByPackage_AttachmentFile", "")

                'ここから結果の確認と記憶。
                If Utility.CMessageUtility.IsAck(mResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(mResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False

                End If
                '
                Return True
            Catch ex As Exception
                ' Returns False without logging or clearing m_Fault; the caller cannot tell an
                ' exception from a fault reply except through m_Fault.
                Return False

            Finally
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '引数用の変数に結果を記憶
                executedCount = myExecutedCount
                ' Runs after executedCount is set, and an exception from File.Delete here
                ' propagates to the caller.
                If System.IO.File.Exists(myAttachFileName) Then
                    System.IO.File.Delete(myAttachFileName)
                End If

            End Try

        End Function
#End Region
        '切り替え対応_E_2020.11.18

    End Class


End Namespace
