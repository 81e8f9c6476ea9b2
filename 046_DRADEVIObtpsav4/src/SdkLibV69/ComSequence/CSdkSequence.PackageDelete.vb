' Sends device data in bulk as package files for the partial CSdkSequence class, and also reads
' the device's fax setting. Each package method runs its support checks, which return True without
' sending anything. It then serializes a CAppReqSetPackageData header to XML, has a
' CMessageUtility builder write the entries to a temporary attachment, sends both through m_Req as
' a ciphered AppReqSetPackageData call, and checks the reply for an acknowledgement. The methods
' share the session fields m_AuthKey, m_LockKey, m_MyAddress, m_CurrentCallbackPort and
' m_MessageNamespace. They also share the counter m_FileID, which gives each package a fresh ID,
' and that ID keys the builder's message table in m_HashTableFileID. A refused reply fills m_Fault
' and calls GetOpenApiError, and every package method deletes its attachment in Finally.
Imports DRADEVIO.bt.psa.v4.Data.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports err = DRADEVIO.bt.psa.v4.Data.CError
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger.SdkLogReaderWriter
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "メンバー"

        'Messageコマンドをサポートしている場合の変数
        '■AppRequest（Sender）オブジェクトをセットします


        '■クッキーとして保存されている必要のあるパラメータ（SetMsg1の応答から取得)
        'AuthKeyはセッション確立後にサーバーからの応答で取得し、ロック解除するときに使用します
        'LockKeyはロック実行後にサーバーからの応答で取得し、ロック解除以外のメッセージを送信する際にセットする。

        'バージョン（SetMessage0の応答から取得）
        '■MessageNamespaceオブジェクトをセットします

        'エラーハンドリング

        ' ログ

        ' FileID

        ' My Address

        ' 製品名


#End Region

#Region "スマートは認証鍵の削除"
        ''' <summary>
        ''' Deletes the given S/MIME entries on the device through one Delete package. It returns
        ''' True without sending when program keys are unsupported or the list is Nothing or empty.
        ''' It returns True on an acknowledged reply and False on a refused reply or any exception.
        ''' bActiveJobChk chooses between sending the held lock key and asking the device for an
        ''' active job check instead.
        ''' </summary>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As DataObjectV69.Device.Address.Parameter.CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean
            'スマートは認証鍵の削除(パッケージファイル)機能をサポートしていない場合
            If Not isSupportProgramKey() Then
                Return True
            End If

            'スメルカ認証鍵リストがNothingの場合
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            Dim bRet As Boolean
            Dim strXml As String
            Dim strRes As String
            Dim i As Integer = 0
            Dim fileID As Integer
            Dim notifyID As Integer
            Dim timeout As Integer
            Dim isCipher As Boolean

            fileID = 0
            notifyID = 0
            ' The 1000 timeout and isCipher True go unchanged to m_Req.Request; the fax query at
            ' the end of the file passes 0 and no cipher flag.
            timeout = 1000
            bRet = False
            isCipher = True

            Dim apprep As New Utility.Message.CAppReqSetPackageData
            'パッケージ_プログラムキーPKSC12スマルカ設定情報添付ファイル名
            Dim strCommPkgFileName As String = Me.getAttachFileName("tmppkgspd0")

            ' The builder fills rec_kiSmime, and it is later filed in htMsg under a message name;
            ' htMsg is new for each call, so tables for different file IDs never share an
            ' instance.
            Dim rec_kiSmime As New Hashtable
            Dim htMsg As New Hashtable


            ' A Return inside this Try still runs Finally, so the attachment is deleted after
            ' success, refusal and exception alike.
            Try
                'apprepを設定

                apprep.OperatorInfo.AuthKey = Me.m_AuthKey


                ' With bActiveJobChk the request carries no lock key and sets ActiveJobCheck, so
                ' it does not rely on m_LockKey; otherwise the current m_LockKey is sent and
                ' ActiveJobCheck is off.
                If bActiveJobChk = True Then
                    apprep.LockKey = Nothing
                    apprep.ActiveJobCheck = True
                Else
                    apprep.LockKey = Me.m_LockKey
                    apprep.ActiveJobCheck = False
                End If

                apprep.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                apprep.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                apprep.ReportInfo.Address = Me.m_MyAddress
                apprep.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                apprep.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                apprep.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                apprep.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off


                ' m_FileID is shared by all package methods and is incremented before use: if it
                ' is 0, this package gets ID 1 and the next package call gets 2. The same value
                ' keys this call's entry in m_HashTableFileID below.
                m_FileID = m_FileID + 1
                apprep.FileID = m_FileID

                ' The XML holds only the header fields set above; the S/MIME entries themselves
                ' travel in the attachment written next.
                strXml = CXmlSerializeUtility.GetSerializedXml(apprep, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' Major is held in a Short and turned into text, so a Major of 4 is passed as "4";
                ' Minor is converted directly.
                Dim version As Short = Me.m_OapVersion.Major
                ' Writes the delete package to strCommPkgFileName from the version strings,
                ' product name, requested entries and the device's current ProgramKeyCollection,
                ' and fills rec_kiSmime.
                CMessageUtility.MakeProgramKeySmimePackageDataForDelete(version.ToString,
                        Me.m_OapVersion.Minor.ToString,
                        Me.m_ProductName,
                        strCommPkgFileName,
                        smimeDataList,
                        Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection,
                        rec_kiSmime)


                Me.myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", strXml)

                '実行
                strRes = Me.m_Req.Request("AppReqSetPackageData", notifyID, timeout, strXml, strCommPkgFileName, isCipher)

                Me.myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", strRes)

                ' The raw reply is kept in m_Response whether or not it turns out to be an
                ' acknowledgement.
                Me.m_Response = strRes

                ' This is filed only after Request returns, so an exception from Request leaves no
                ' entry for this ID. Assigning through Item replaces an existing entry under the
                ' same ID instead of throwing as Hashtable.Add would.
                htMsg.Add("DeleteSMimeMsg", rec_kiSmime)
                Me.m_HashTableFileID.Item(m_FileID) = htMsg

                ' Runs after the request and before Finally deletes the attachment, so the file
                ' still exists at this point.
                myLogger.log(strCommPkgFileName, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                If (Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace)) Then

                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    ' The fault is parsed out of the same reply and left in m_Fault, where
                    ' GetOpenApiError works on it before False is returned.
                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    'エラー発生
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                bRet = True
            Catch ex As Exception
                ' Any exception, from the builder, serializer or Request, is swallowed and shows
                ' only as False; m_Fault is not updated on this path.
                bRet = False
            Finally
                '終了処理
                If System.IO.File.Exists(strCommPkgFileName) Then System.IO.File.Delete(strCommPkgFileName)
            End Try
            Return bRet
        End Function

#End Region

#Region "短縮先の証明書一括登録"

        ''' <summary>
        ''' Adds photo data for abbreviation entries in one package. It takes no list: the entries
        ''' come from m_targetDevice's AbbrCollection. It returns True without sending when
        ''' abbreviations or photo data are unsupported, or when the builder yields no entries.
        ''' </summary>
        Public Function WriteAbbrPhotoDataByPackage() As Boolean
            'モデルが短縮先の証明書一括登録をサポートしていない場合
            If Not isSupportAbbr() Then
                Return True
            End If

            If Not isSupportPhotoData() Then
                Return True
            End If

            Dim bRet As Boolean
            Dim strXml As String
            Dim strRes As String
            Dim i As Integer = 0
            Dim fileID As Integer
            Dim notifyID As Integer
            Dim timeout As Integer
            Dim isCipher As Boolean

            fileID = 0
            notifyID = 0
            timeout = 1000
            bRet = False
            isCipher = True

            Dim apprep As New Utility.Message.CAppReqSetPackageData
            'パッケージ_短縮先の証明書一括登録添付ファイル名
            Dim strCommPkgFileName As String = Me.getAttachFileName("tmppkgap0")

            Dim rec_kiAbbrPhoto As New Hashtable
            Dim htMsg As New Hashtable

            Try
                'apprepを設定

                apprep.OperatorInfo.AuthKey = Me.m_AuthKey


                ' The held lock key is always sent here; there is no active job check option.
                apprep.LockKey = Me.m_LockKey

                apprep.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Photo
                apprep.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                apprep.ReportInfo.Address = Me.m_MyAddress
                apprep.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' Operation is Add with RequestItem Photo, against Delete in the other methods of
                ' this kind except the user box one.
                apprep.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                apprep.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                apprep.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off


                m_FileID = m_FileID + 1
                apprep.FileID = m_FileID

                strXml = CXmlSerializeUtility.GetSerializedXml(apprep, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                Dim version As Short = Me.m_OapVersion.Major
                CMessageUtility.MakeAbbrPhotoPackageData(version.ToString,
                        Me.m_OapVersion.Minor.ToString,
                        Me.m_ProductName,
                        strCommPkgFileName,
                        Me.m_targetDevice.DeviceData.Address.AbbrCollection,
                        rec_kiAbbrPhoto)

                ' This check can only run after the builder, because the entries are derived from
                ' the device's collection rather than passed in. Returning True here skips the
                ' request but leaves m_FileID advanced, so the next package skips this ID. Finally
                ' still removes any attachment already written.
                If rec_kiAbbrPhoto Is Nothing Then
                    Return True
                ElseIf rec_kiAbbrPhoto.Count = 0 Then
                    Return True
                End If

                Me.myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", strXml)

                '実行
                strRes = Me.m_Req.Request("AppReqSetPackageData", notifyID, timeout, strXml, strCommPkgFileName, isCipher)

                Me.myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", strRes)

                Me.m_Response = strRes

                ' Filed under SetPhotoDataMsg for this file ID, again only once Request has
                ' returned.
                htMsg.Add("SetPhotoDataMsg", rec_kiAbbrPhoto)
                Me.m_HashTableFileID.Item(m_FileID) = htMsg

                myLogger.log(strCommPkgFileName, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

                If (Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace)) Then

                    Me.log("SetPackageData", True, GetMessageResource("Photo"))
                Else

                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    'エラー発生
                    Me.log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False
                End If
                bRet = True
            Catch ex As Exception
                ' A thrown exception ends as False with nothing logged and m_Fault unchanged.
                bRet = False
            Finally
                '終了処理
                If System.IO.File.Exists(strCommPkgFileName) Then System.IO.File.Delete(strCommPkgFileName)

            End Try
            Return bRet
        End Function

#End Region

#Region "トラック一括削除"
        ''' <summary>
        ''' トラック一括削除 By Package
        ''' </summary>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' executedCount is written only in Finally, so these early True returns leave the
            ' caller's variable as it was.
            If Not isSupportTrack() Then
                Return True
            End If

            ' A Nothing or empty collection counts as success with no package sent and no file ID
            ' used.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim bRet As Boolean
            Dim strXml As String
            Dim strRes As String
            Dim i As Integer = 0
            Dim fileID As Integer
            Dim notifyID As Integer
            Dim timeout As Integer
            Dim isCipher As Boolean

            fileID = 0
            notifyID = 0
            timeout = 1000
            isCipher = True

            Dim apprep As New Utility.Message.CAppReqSetPackageData
            'パッケージ_トラック添付ファイル名
            Dim strCommPkgFileName As String = Me.getAttachFileName("tmppkgtd0")

            ' Filled by MakeTrackPackageDataForDelete from _TrackInfoCollection and filed under
            ' DeleteTrackMsg.
            Dim rec_kiTrack As New Hashtable
            Dim htMsg As New Hashtable

            Try
                'apprepを設定
                apprep.OperatorInfo.AuthKey = Me.m_AuthKey
                apprep.LockKey = Me.m_LockKey
                ' RequestItem Track with Operation Delete; the header names the target, and the
                ' attachment lists which tracks go.
                apprep.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Track
                apprep.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                apprep.ReportInfo.Address = Me.m_MyAddress
                apprep.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                apprep.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                apprep.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                apprep.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                apprep.FileID = m_FileID

                strXml = CXmlSerializeUtility.GetSerializedXml(apprep, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                Dim version As Short = Me.m_OapVersion.Major
                CMessageUtility.MakeTrackPackageDataForDelete(version.ToString,
                        Me.m_OapVersion.Minor.ToString,
                        Me.m_ProductName,
                        strCommPkgFileName,
                        _TrackInfoCollection,
                        rec_kiTrack)

                ' Unlike the other package methods, the table is filed before Request is sent, so
                ' an entry exists for this ID even when the request throws or is refused.
                htMsg.Add("DeleteTrackMsg", rec_kiTrack)
                Me.m_HashTableFileID.Item(m_FileID) = htMsg

                Me.myLogger.XmlLog("DeleteTrackByPackage_In", strXml)

                '実行
                strRes = Me.m_Req.Request("AppReqSetPackageData", notifyID, timeout, strXml, strCommPkgFileName, isCipher)

                Me.myLogger.XmlLog("DeleteTrackByPackage_Out", strRes)

                Me.m_Response = strRes

                myLogger.log(strCommPkgFileName, "DeleteTrackByPackage_AttachmentFile", "")
                'ロギング
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then

                    Me.log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    'エラー発生
                    Me.log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If
                ' Reached only after an acknowledgement, so i stays 0 on a refusal or exception.
                ' With 5 tracks, executedCount becomes 5 after an ack and 0 otherwise; the count
                ' is all or nothing, never partial.
                i = _TrackInfoCollection.Count
                bRet = True
            Catch ex As Exception
                bRet = False
            Finally
                '終了処理
                executedCount = i

                If System.IO.File.Exists(strCommPkgFileName) Then System.IO.File.Delete(strCommPkgFileName)
            End Try
            Return bRet
        End Function

#End Region

#Region "ユーザー削除"

        'パッケージファイル実行版
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            'モデルがユーザー登録をサポートしていない場合
            If Not isSupportUser() Then
                Return True
            End If
            ' executedCount behaves as in DeleteTrackByPackage: it is untouched on these early
            ' returns and is set in Finally to the collection count only after an acknowledgement.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim bRet As Boolean
            Dim strXml As String
            Dim strRes As String
            Dim i As Integer = 0
            Dim fileID As Integer
            Dim notifyID As Integer
            Dim timeout As Integer
            Dim isCipher As Boolean

            fileID = 0
            notifyID = 0
            timeout = 1000
            isCipher = True

            Dim apprep As New Utility.Message.CAppReqSetPackageData
            'パッケージ_ユーザー添付ファイル名
            Dim strCommPkgFileName As String = Me.getAttachFileName("tmppkgud0")

            Dim rec_kiUser As New Hashtable
            Dim htMsg As New Hashtable

            Try
                'apprepを設定

                apprep.OperatorInfo.AuthKey = Me.m_AuthKey


                apprep.LockKey = Me.m_LockKey

                ' The users are sent under RequestItem UserAuth with Operation Delete.
                ' DeleteUserAuthDataByPackage sends the same kind of collection under an
                ' authentication data item instead.
                apprep.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.UserAuth
                apprep.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                apprep.ReportInfo.Address = Me.m_MyAddress
                apprep.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                apprep.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                apprep.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                apprep.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off


                m_FileID = m_FileID + 1
                apprep.FileID = m_FileID

                strXml = CXmlSerializeUtility.GetSerializedXml(apprep, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                Dim version As Short = Me.m_OapVersion.Major
                CMessageUtility.MakeUserPackageDataForDelete(version.ToString,
                        Me.m_OapVersion.Minor.ToString,
                        Me.m_ProductName,
                        strCommPkgFileName,
                        _UserInfoCollection,
                        rec_kiUser)


                Me.myLogger.XmlLog("DeleteUserByPackage_In", strXml)

                '実行
                strRes = Me.m_Req.Request("AppReqSetPackageData", notifyID, timeout, strXml, strCommPkgFileName, isCipher)

                Me.myLogger.XmlLog("DeleteUserByPackage_Out", strRes)

                Me.m_Response = strRes

                ' Filed under DeleteUserAuthSettingMsg after Request returns; a thrown Request
                ' leaves this file ID without an entry.
                htMsg.Add("DeleteUserAuthSettingMsg", rec_kiUser)
                Me.m_HashTableFileID.Item(m_FileID) = htMsg

                myLogger.log(strCommPkgFileName, "DeleteUserByPackage_AttachmentFile", "")



                If (Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace)) Then

                    'ロギング
                    Me.log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else

                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    'エラー発生
                    Me.log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                ' The whole collection count is reported as executed; the reply is not checked for
                ' individual users.
                i = _UserInfoCollection.Count
                bRet = True
            Catch ex As Exception
                bRet = False
            Finally
                '終了処理
                executedCount = i

                If System.IO.File.Exists(strCommPkgFileName) Then System.IO.File.Delete(strCommPkgFileName)
            End Try
            Return bRet
        End Function

#End Region

#Region "ユーザー認証一括削除"
        ''' <summary>
        ''' Deletes the authentication data of the given users in one package, with the request item
        ''' chosen from the device's authentication data type. It returns True without sending when
        ''' users or authentication devices are unsupported, when the list is empty, or when the
        ''' type is None.
        ''' </summary>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection) As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim bRet As Boolean
            Dim strXml As String
            Dim strRes As String
            Dim authDatatype As DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Dim i As Integer = 0
            Dim fileID As Integer
            Dim notifyID As Integer
            Dim timeout As Integer
            Dim isCipher As Boolean

            fileID = 0
            notifyID = 0
            timeout = 1000
            ' GetAuthDataType is called outside the Try, so an exception from it reaches the
            ' caller instead of becoming False.
            authDatatype = GetAuthDataType()
            isCipher = True

            Dim apprep As New Utility.Message.CAppReqSetPackageData
            'パッケージ_ユーザー認証一括削除添付ファイル名
            Dim strCommPkgFileName As String = Me.getAttachFileName("tmppkgz0")

            Dim rec_kiUserAuthData As New Hashtable
            Dim htMsg As New Hashtable

            Try
                'apprepを設定
                'アクセスキー
                apprep.OperatorInfo.AuthKey = Me.m_AuthKey
                'ロックキー
                apprep.LockKey = Me.m_LockKey

                '製品に応じてアイテムを変える
                Select Case authDatatype
                    ' Biometric selects BiometricAuthData; every other type except None falls to
                    ' CardAuthData in Case Else.
                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric 'バイオメトリクス
                        apprep.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None   '実装無し
                        ' Returns before m_FileID is incremented or the builder runs, so no file
                        ' ID is used for a device with no authentication data type.
                        Return True
                    Case Else
                        apprep.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select


                apprep.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                apprep.ReportInfo.Address = Me.m_MyAddress
                apprep.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                apprep.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                apprep.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                apprep.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                apprep.FileID = m_FileID

                strXml = CXmlSerializeUtility.GetSerializedXml(apprep, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                Dim version As Short = Me.m_OapVersion.Major
                ' authDatatype is passed to the builder as well, so the attachment is written for
                ' the same type the request item names.
                CMessageUtility.MakeAuthDataPackageDataForDelete(version.ToString,
                    Me.m_OapVersion.Minor.ToString,
                    Me.m_ProductName,
                    strCommPkgFileName,
                    _UserInfoCollection,
                    authDatatype,
                    rec_kiUserAuthData)

                Me.myLogger.XmlLog("DeleteUserAuthDataByPackage_In", strXml)

                '実行
                strRes = Me.m_Req.Request("AppReqSetPackageData", notifyID, timeout, strXml, strCommPkgFileName, isCipher)

                Me.myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", strRes)

                Me.m_Response = strRes

                ' Filed under DeleteUserAuthDataMsg for this file ID once Request has returned.
                htMsg.Add("DeleteUserAuthDataMsg", rec_kiUserAuthData)
                Me.m_HashTableFileID.Item(m_FileID) = htMsg

                myLogger.log(strCommPkgFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                If (Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace)) Then

                    'ロギング
                    Me.log("DeletePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    'エラー発生
                    Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                bRet = True
            Catch ex As Exception
                'ロギング 
                'エラー発生
                Me.log("DeletePackageData", False, GetMessageResource("UserAuthData"))

                ' This is the only package method here whose Catch also logs a failed
                ' DeletePackageData, so an exception appears in the log as well as in the False
                ' result.
                bRet = False
            Finally
                '終了処理
                If System.IO.File.Exists(strCommPkgFileName) Then System.IO.File.Delete(strCommPkgFileName)
            End Try
            Return bRet
        End Function

#End Region

#Region "ユーザー個人ボックス登録（登録：追加形式のみ）"

        ''' <summary>
        ''' ユーザー個人ボックス一括登録
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As DataObjectV69.Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            'モデルが個人ボックス設定をサポートしていない場合
            If Not isSupportBox() Then
                ' The support check comes first, so an unsupported model returns True even for an
                ' empty or Nothing list.
                Return True
            End If

            'リストが空の場合
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If

            Dim bRet As Boolean
            Dim strXml As String
            Dim strRes As String
            Dim i As Integer = 0
            Dim fileID As Integer
            Dim notifyID As Integer
            Dim timeout As Integer
            Dim isCipher As Boolean

            ' Every box Name is assigned before the request is built, and this stays in place even
            ' if the request later fails. With _BoxNameToUserName the name comes from
            ' GetBoxNameToUserName applied to the creator's UserName; otherwise the box's own
            ' BoxID is used.
            For Each boxInfo As DataObjectV69.Device.Box.CBoxInfo In _UserBoxList
                If _BoxNameToUserName Then
                    boxInfo.Name = Me.GetBoxNameToUserName(boxInfo.CreateInf.UserName)
                Else
                    boxInfo.Name = boxInfo.BoxID
                End If
            Next

            fileID = 0
            notifyID = 0
            timeout = 1000
            bRet = False
            isCipher = True

            Dim apprep As New Utility.Message.CAppReqSetPackageData
            'パッケージ_ユーザー個人ボックス添付ファイル名
            Dim strCommPkgFileName As String = Me.getAttachFileName("tmppkgbd0")

            Dim rec_User As New Hashtable
            Dim htMsg As New Hashtable

            Try
                'apprepを設定
                'アクセスキー
                apprep.OperatorInfo.AuthKey = Me.m_AuthKey
                'ロックキー
                apprep.LockKey = Me.m_LockKey

                ' RequestItem UserBox with Operation Add; this method never deletes boxes.
                apprep.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.UserBox
                apprep.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                apprep.ReportInfo.Address = Me.m_MyAddress
                apprep.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                apprep.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                apprep.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                apprep.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                apprep.FileID = m_FileID

                strXml = CXmlSerializeUtility.GetSerializedXml(apprep, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                Dim version As Short = Me.m_OapVersion.Major
                CMessageUtility.MakeUserBoxPackageData(version.ToString,
                    Me.m_OapVersion.Minor.ToString,
                    Me.m_ProductName,
                    strCommPkgFileName,
                    _UserBoxList,
                    rec_User)

                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", strXml)

                '実行
                strRes = Me.m_Req.Request("AppReqSetPackageData", notifyID, timeout, strXml, strCommPkgFileName, isCipher)

                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", strRes)

                Me.m_Response = strRes

                ' Filed under CreateUserBoxMsg for this file ID after Request returns.
                htMsg.Add("CreateUserBoxMsg", rec_User)
                Me.m_HashTableFileID.Item(m_FileID) = htMsg

                myLogger.log(strCommPkgFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")

                If (Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace)) Then

                    'ロギング
                    Me.log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    'エラー発生
                    Me.log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False
                End If
                bRet = True
            Catch ex As Exception
                ' Exceptions, including any from GetBoxNameToUserName inside the renaming loop
                ' above, are not caught here; only failures inside this Try become False.
                bRet = False
            Finally
                '終了処理
                If System.IO.File.Exists(strCommPkgFileName) Then System.IO.File.Delete(strCommPkgFileName)
            End Try
            Return bRet
        End Function

#End Region

#Region "TSI FaxSettingの取得"

        ''' <summary>
        ''' Reads the device's fax setting with an inline AppReqGetDeviceInfoDetail request and
        ''' stores it in DeviceFaxSetting under m_targetDevice.DeviceDataB02. It returns True only
        ''' when the reply is an acknowledgement and SetDeviceFaxSetting reports success.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean
            Dim bRet As Boolean
            Dim strDeviceConfigInfo As String
            Dim strRes As String
            Dim notifyID As Integer
            Dim timeout As Integer

            ' The request XML comes from String.Format with m_AuthKey placed in the AuthKey
            ' element, not from CXmlSerializeUtility. It carries no lock key and no file ID, so
            ' m_FileID and m_HashTableFileID are untouched.
            strDeviceConfigInfo = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            notifyID = 0
            ' The timeout is 0 here against 1000 in the package methods, and Request gets neither
            ' an attachment nor a cipher argument.
            timeout = 0
            Try
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", strDeviceConfigInfo)

                strRes = Me.m_Req.Request("AppReqGetDeviceInfoDetail", notifyID, timeout, strDeviceConfigInfo)

                Me.myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", strRes)

                Me.m_Response = strRes

                ' Only an acknowledged reply is parsed; SetDeviceFaxSetting writes into the
                ' device's fax setting object and reports through its return value whether that
                ' worked.
                If (Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace)) Then

                    ' FAX設定取得
                    If (CMessageUtility.SetDeviceFaxSetting(strRes, Me.m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting)) Then
                    Else
                        ' A parse failure returns False without touching m_Fault, so m_Fault alone
                        ' cannot tell this case apart from a refused reply.
                        bRet = False
                        Return False
                    End If

                Else

                    ' A refused reply is handled as in the package methods: fault into m_Fault,
                    ' then GetOpenApiError.
                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    bRet = False
                    Return False
                End If
                bRet = True
            Catch ex As Exception
                ' Exceptions become False; there is no Finally because this query creates no
                ' temporary file.
                bRet = False
            End Try
            Return bRet
        End Function
#End Region
    End Class
End Namespace
