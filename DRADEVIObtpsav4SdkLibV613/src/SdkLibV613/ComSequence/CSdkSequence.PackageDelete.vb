' Sends "package data" requests to the target device, plus one device-info query. Each package
' method works the same way. It first returns True when the device lacks the feature or there is
' no input. It then fills a CAppReqSetPackageData header with the auth key, lock key, callback
' address and a fresh m_FileID, serializes it, and has CMessageUtility write the CSV attachment.
' It sends both through m_Req.Request, keeps the raw reply in m_Response, and records the
' attachment's parameters in m_HashTableFileID under that file ID. A non-Ack reply is copied into
' m_Fault before GetOpenApiError runs, and the Finally block removes the attachment file on every
' exit. GetDeviceInfoDetail_FaxSetting instead sends a hand-built query and copies the fax
' settings into the target device's data.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Data

Imports DRADEVIO.bt.psa.v4.Convert
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.PresetFunction
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports VersionV613 = DRADEVIO.bt.psa.v4.DataObjectV613.Version
Imports DRADEVIO.bt.psa.v4.DataObjectV613.FileName

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ' for log


        '-------------------------------------------------------------------------------
        '    機能概要　　：　パッケージデータを使用したプログラムキー(S/MIME証明書)削除
        '    補足説明　　：	通信に使用した添付ファイルは通信が完了すると消去されます。
        '-------------------------------------------------------------------------------
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As List(Of CSMimeSetting), ByVal bActiveJobChk As Boolean) As Boolean

            ' スキャンto鍵情報(S/MIME証明書)操作を持たない機能は処理をスキップ
            If isSupportProgramKey() = False Then
                ' Returning True rather than False lets a caller running several package steps
                ' treat an unsupported feature as a completed step.
                Return True
            End If

            'Nullのときスキップ
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                ' With nothing to delete, no request is built, no file ID is consumed and no
                ' attachment file is created.
                Return True
            End If

            Dim addrMng As CAppReqSetPackageData
            Dim addrMngXml As String
            Dim addrMngResponseXml As String
            ' The retry count (0) and iCallbackTimeout (1000) are passed as the second and third
            ' arguments of m_Req.Request. Of the locals declared here, only these two,
            ' bSerializeFlg and the hashtables reach any call.
            Dim iRetryTimesOnEstablishConnectioFail As Integer = 0
            Dim iRetryTimesOnResultError As Integer
            Dim iCallbackTimeout As Integer = 1000
            Dim bResult As Boolean
            Dim iPriority As Integer
            Dim bSerializeFlg As Boolean = True
            Dim param As Hashtable
            Dim parameter As Hashtable

            iRetryTimesOnResultError = 0
            iPriority = 0
            bResult = True
            ' One request header is used per call; its fields are filled inside the Try so that
            ' any failure there still reaches the Finally cleanup.
            addrMng = New CAppReqSetPackageData

            '添付ファルダ名作成
            Dim smimeAttachFileName As String = getAttachFileName("tmppkgspd0")
            ' param is filled by the CMessageUtility builder with data describing the attachment.
            ' parameter wraps it under a message key and is then stored in m_HashTableFileID
            ' against this request's file ID.
            param = New Hashtable()
            parameter = New Hashtable()

            ' Any exception from here on makes the method return False. The Finally block still
            ' deletes the attachment, including after the early Return statements inside the Try.
            Try
                '設定プリント情報 _In
                addrMng.OperatorInfo.AuthKey = m_AuthKey
                ' When an active-job check is requested, no lock key is sent and the device is
                ' asked to check for running jobs. Otherwise the session's m_LockKey goes with the
                ' request and the job check is turned off.
                If bActiveJobChk = True Then
                    addrMng.LockKey = Nothing
                    addrMng.ActiveJobCheck = True
                Else
                    addrMng.LockKey = m_LockKey
                    addrMng.ActiveJobCheck = False
                End If
                ' RequestItem, Operation and the attachment builder called below must agree:
                ' S/MIME program keys, Delete, CSV.
                addrMng.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                addrMng.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' The device is told to report back to this host's m_MyAddress and
                ' m_CurrentCallbackPort, so both must be set before the sequence runs.
                addrMng.ReportInfo.Address = m_MyAddress
                addrMng.ReportInfo.PortNo = m_CurrentCallbackPort
                addrMng.Operation = CAppReqSetPackageData.OperationEnum.Delete
                addrMng.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                addrMng.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter is advanced before use, so each request carries a new ID. For
                ' example, if m_FileID was 4, this request is sent with 5, and
                ' m_HashTableFileID(5) later receives the parameters.
                m_FileID = m_FileID + 1
                addrMng.FileID = m_FileID
                ' Only the header is serialized here, using m_MessageNamespace; the key data
                ' travels separately in the attachment file.
                addrMngXml = CXmlSerializeUtility.GetSerializedXml(addrMng, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'NOTE: convert version to string for old module.
                CMessageUtility.MakeProgramKeySmimePackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, smimeAttachFileName, smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, param)

                ' The attachment was just written by MakeProgramKeySmimePackageDataForDelete from
                ' smimeDataList and the device's current ProgramKeyCollection. It must exist
                ' before Request, which receives its file name.
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", addrMngXml)
                '設定プリント情報 _Request
                addrMngResponseXml = m_Req.Request("AppReqSetPackageData", iRetryTimesOnEstablishConnectioFail, iCallbackTimeout, addrMngXml, smimeAttachFileName, bSerializeFlg)
                ' The reply is logged raw before it is stored in m_Response and checked for Ack.
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", addrMngResponseXml)
                ' このデータは、後で使用するため、メンバ変数に保持
                ' （プロダクトごとのCheck処理で必要になるため。）
                m_Response = addrMngResponseXml

                ' The parameters are registered only after Request returns. If Request throws,
                ' nothing is stored for this file ID.
                parameter.Add("DeleteSMimeMsg", param)
                ' Item assignment adds the entry, or replaces an existing one if the same ID is
                ' already present.
                m_HashTableFileID.Item(m_FileID) = parameter
                ' The attachment name is logged here because the Finally block deletes the file
                ' afterwards.
                myLogger.log(smimeAttachFileName, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                ' IsAck decides success from the reply alone. The registered parameters stay in
                ' m_HashTableFileID whether or not the reply is an Ack.
                If CMessageUtility.IsAck(addrMngResponseXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    ' m_Fault is filled from the reply before GetOpenApiError is called, and the
                    ' failure is then logged with the resource text for this item.
                    m_Fault = CMessageUtility.GetFault(addrMngResponseXml, m_MessageNamespace)
                    ' Faultの時の処理
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                ' True here means the device's immediate reply was an Ack.
                Return True
            Catch ex As Exception
                ' The exception is swallowed. m_Fault is not updated and no failure log is
                ' written, so callers see only False.
                Return False
            Finally
                ' 添付ファイル削除
                If IO.File.Exists(smimeAttachFileName) Then
                    ' The file is deleted only if it exists, so this is harmless when the builder
                    ' never created one.
                    IO.File.Delete(smimeAttachFileName)
                End If
            End Try
        End Function


        '-------------------------------------------------------------------------------
        '    機能概要　　：	パッケージデータを使用した短縮宛先の写真データ登録
        '    補足説明　　：	通信に使用した添付ファイルは通信が完了すると消去されます。
        '-------------------------------------------------------------------------------
        Public Function WriteAbbrPhotoDataByPackage() As Boolean

            ' 短縮宛先または写真操作を持たない機能は処理をスキップ
            If isSupportAbbr() = False Then
                ' Both the abbreviated-address feature and the photo feature are required; lacking
                ' either counts as success.
                Return True
            ElseIf isSupportPhotoData() = False Then
                ' The second check is reached only when abbreviated addresses are supported.
                Return True
            End If

            Dim addrMng As CAppReqSetPackageData
            Dim addrMngXml As String
            Dim addrMngResponseXml As String
            Dim iRetryTimesOnEstablishConnectioFail As Integer = 0
            Dim iRetryTimesOnResultError As Integer
            Dim iCallbackTimeout As Integer = 1000
            Dim bResult As Boolean
            Dim iPriority As Integer
            Dim bSerializeFlg As Boolean = True
            Dim param As Hashtable
            Dim parameter As Hashtable

            iRetryTimesOnResultError = 0
            iPriority = 0
            bResult = True
            ' Unlike the delete methods, this one takes no input list. Its data comes from
            ' m_targetDevice's AbbrCollection when the attachment is built.
            addrMng = New CAppReqSetPackageData

            '添付ファルダ名作成
            Dim abbrPhotoAttachFileName As String = getAttachFileName("tmppkgap0")
            ' param doubles as the signal of whether any photo data exists, and it is tested after
            ' the builder runs.
            param = New Hashtable()
            parameter = New Hashtable()


            ' The early Return for empty photo data sits inside this Try, so the Finally block
            ' still cleans up any file the builder created.
            Try
                '設定プリント情報 _In
                addrMng.OperatorInfo.AuthKey = m_AuthKey
                ' The session lock key is always used here; there is no active-job variant.
                addrMng.LockKey = m_LockKey
                addrMng.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo
                addrMng.ReportInfo.Enable = CReportInfo.EnableEnum.On
                addrMng.ReportInfo.Address = m_MyAddress
                addrMng.ReportInfo.PortNo = m_CurrentCallbackPort
                ' Add is sent for photos, while the Photo RequestItem selects the data type.
                addrMng.Operation = CAppReqSetPackageData.OperationEnum.Add
                addrMng.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                addrMng.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is taken before it is known whether any photos exist, so a call that
                ' returns at the empty check still advances m_FileID.
                m_FileID = m_FileID + 1
                addrMng.FileID = m_FileID
                addrMngXml = CXmlSerializeUtility.GetSerializedXml(addrMng, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'NOTE: convert version to string for old module.
                CMessageUtility.MakeAbbrPhotoPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, abbrPhotoAttachFileName, m_targetDevice.DeviceData.Address.AbbrCollection, param)

                ' 登録する写真データが無いときスキップ
                If param Is Nothing OrElse param.Count = 0 Then
                    ' An empty param means MakeAbbrPhotoPackageData found nothing to register. The
                    ' method reports success without contacting the device and leaves m_Response
                    ' unchanged.
                    Return True
                End If

                ' The request is logged only once it is certain to be sent.
                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", addrMngXml)
                '設定プリント情報 _Request
                addrMngResponseXml = m_Req.Request("AppReqSetPackageData", iRetryTimesOnEstablishConnectioFail, iCallbackTimeout, addrMngXml, abbrPhotoAttachFileName, bSerializeFlg)
                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", addrMngResponseXml)
                ' このデータは、後で使用するため、メンバ変数に保持
                ' （プロダクトごとのCheck処理で必要になるため。）
                m_Response = addrMngResponseXml

                ' Photo registration data is stored under the SetPhotoDataMsg key.
                parameter.Add("SetPhotoDataMsg", param)
                m_HashTableFileID.Item(m_FileID) = parameter
                myLogger.log(abbrPhotoAttachFileName, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

                ' Success and failure are logged under SetPackageData with the Photo resource
                ' text.
                If CMessageUtility.IsAck(addrMngResponseXml, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("Photo"))
                Else
                    m_Fault = CMessageUtility.GetFault(addrMngResponseXml, m_MessageNamespace)
                    ' Faultの時の処理
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False
                End If
                ' Returned only after an Ack reply.
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' 添付ファイル削除
                If IO.File.Exists(abbrPhotoAttachFileName) Then
                    IO.File.Delete(abbrPhotoAttachFileName)
                End If
            End Try

        End Function


        '-------------------------------------------------------------------------------
        '    機能概要　　：　パッケージデータを使用した追跡情報削除
        '    補足説明　　：	通信に使用した添付ファイルは通信が完了すると消去されます。
        '-------------------------------------------------------------------------------
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' 追跡情報操作を持たない機能は処理をスキップ
            If isSupportTrack() = False Then
                ' Unsupported track handling is reported as success, and executedCount is left
                ' untouched because the Finally block is never entered.
                Return True
            End If

            'Nullのときスキップ
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                ' A Nothing or empty collection also returns before executedCount is assigned.
                Return True
            End If

            Dim aReqTrackInf As CAppReqSetPackageData
            Dim aReqTrackInfXml As String
            Dim aResTrackInfXml As String
            Dim iRetryTimesOnEstablishConnectioFail As Integer = 0
            Dim iRetryTimesOnResultError As Integer
            Dim iCallbackTimeout As Integer = 1000
            Dim bResult As Boolean
            Dim iPriority As Integer
            Dim bSerializeFlg As Boolean = True

            Dim param As Hashtable
            Dim parameter As Hashtable

            iRetryTimesOnResultError = 0
            iPriority = 0
            bResult = True
            ' The same package header pattern is used, here with the Track RequestItem and the
            ' Delete operation.
            aReqTrackInf = New CAppReqSetPackageData

            '添付ファルダ名作成
            Dim TKPkgDataFileName As String = getAttachFileName("tmppkgtd0")

            ' param receives the track-delete data from MakeTrackPackageDataForDelete.
            param = New Hashtable()
            parameter = New Hashtable()

            ' Everything from header filling through reply parsing is covered by the Catch and
            ' Finally below.
            Try
                '設定プリント情報 _In
                aReqTrackInf.OperatorInfo.AuthKey = m_AuthKey
                aReqTrackInf.LockKey = m_LockKey
                aReqTrackInf.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                aReqTrackInf.ReportInfo.Enable = CReportInfo.EnableEnum.On
                aReqTrackInf.ReportInfo.Address = m_MyAddress
                aReqTrackInf.ReportInfo.PortNo = m_CurrentCallbackPort
                ' Delete with RequestItem Track selects removal of the tracks listed in the
                ' attachment.
                aReqTrackInf.Operation = CAppReqSetPackageData.OperationEnum.Delete
                aReqTrackInf.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                aReqTrackInf.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID advances before serialization, so a failure later in the Try still
                ' consumes it.
                m_FileID = m_FileID + 1
                aReqTrackInf.FileID = m_FileID
                aReqTrackInfXml = CXmlSerializeUtility.GetSerializedXml(aReqTrackInf, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'NOTE: convert version to string for old module.
                CMessageUtility.MakeTrackPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, TKPkgDataFileName, _TrackInfoCollection, param)

                ' In this method the parameters are registered before the request is sent, so the
                ' entry for this file ID exists even if Request throws.
                parameter.Add("DeleteTrackMsg", param)
                m_HashTableFileID.Item(m_FileID) = parameter
                myLogger.XmlLog("DeleteTrackByPackage_In", aReqTrackInfXml)
                '設定プリント情報 _Request
                aResTrackInfXml = m_Req.Request("AppReqSetPackageData", iRetryTimesOnEstablishConnectioFail, iCallbackTimeout, aReqTrackInfXml, TKPkgDataFileName, bSerializeFlg)
                myLogger.XmlLog("DeleteTrackByPackage_Out", aResTrackInfXml)
                ' このデータは、後で使用するため、メンバ変数に保持
                ' （プロダクトごとのCheck処理で必要になるため。）
                m_Response = aResTrackInfXml

                ' The attachment name is logged after the reply and before the Finally block
                ' deletes the file.
                myLogger.log(TKPkgDataFileName, "DeleteTrackByPackage_AttachmentFile", "")

                ' The Ack or Fault handling matches the other delete methods, using the
                ' TrackSetting resource text.
                If CMessageUtility.IsAck(aResTrackInfXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(aResTrackInfXml, m_MessageNamespace)
                    ' Faultの時の処理
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Because it sits in Finally, executedCount is written on the Ack, Fault and
                ' exception paths alike, always from iPriority.
                executedCount = iPriority

                ' 添付ファイル削除
                If IO.File.Exists(TKPkgDataFileName) Then
                    ' The attachment is removed whether or not the device accepted it.
                    IO.File.Delete(TKPkgDataFileName)
                End If
            End Try

        End Function


        '-------------------------------------------------------------------------------
        '    機能概要　　：　パッケージデータを使用したユーザ情報削除
        '    補足説明　　：	通信に使用した添付ファイルは通信が完了すると消去されます。
        '-------------------------------------------------------------------------------
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' ユーザ認証の操作を持たない機能は処理をスキップ
            If isSupportUser() = False Then
                ' Users are deleted only on devices with user-authentication operations; otherwise
                ' the method returns True.
                Return True
            End If

            'Nullのときスキップ
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                ' A Nothing or empty collection returns before the Try, so executedCount keeps the
                ' caller's value.
                Return True
            End If

            Dim aReqUserInf As CAppReqSetPackageData
            Dim aReqUserInfXml As String
            Dim aResUserInfXml As String
            Dim iRetryTimesOnEstablishConnectioFail As Integer = 0
            Dim iRetryTimesOnResultError As Integer
            Dim iCallbackTimeout As Integer = 1000
            Dim bResult As Boolean
            Dim iPriority As Integer
            Dim bSerializeFlg As Boolean = True
            Dim param As Hashtable
            Dim parameter As Hashtable

            iRetryTimesOnResultError = 0
            iPriority = 0
            bResult = True
            ' The header follows the same pattern with RequestItem UserAuth and the Delete
            ' operation.
            aReqUserInf = New CAppReqSetPackageData

            '添付ファルダ名作成
            Dim UserPkgDataFileName As String = getAttachFileName("tmppkgud0")

            ' param is filled by MakeUserPackageDataForDelete from _UserInfoCollection.
            param = New Hashtable()
            parameter = New Hashtable()

            ' Exceptions from building, sending or parsing all end in False, and the Finally block
            ' runs for each.
            Try
                '設定プリント情報 _In
                aReqUserInf.OperatorInfo.AuthKey = m_AuthKey
                aReqUserInf.LockKey = m_LockKey
                ' UserAuth with Delete removes the user entries written to the CSV attachment.
                aReqUserInf.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                aReqUserInf.ReportInfo.Enable = CReportInfo.EnableEnum.On
                aReqUserInf.ReportInfo.Address = m_MyAddress
                aReqUserInf.ReportInfo.PortNo = m_CurrentCallbackPort
                aReqUserInf.Operation = CAppReqSetPackageData.OperationEnum.Delete
                aReqUserInf.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                aReqUserInf.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID = m_FileID + 1
                aReqUserInf.FileID = m_FileID
                aReqUserInfXml = CXmlSerializeUtility.GetSerializedXml(aReqUserInf, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'NOTE: convert version to string for old module.
                CMessageUtility.MakeUserPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, UserPkgDataFileName, _UserInfoCollection, param)
                ' The request header is logged after the attachment is built and just before
                ' sending.
                myLogger.XmlLog("DeleteUserByPackage_In", aReqUserInfXml)
                '設定プリント情報 _Request
                aResUserInfXml = m_Req.Request("AppReqSetPackageData", iRetryTimesOnEstablishConnectioFail, iCallbackTimeout, aReqUserInfXml, UserPkgDataFileName, bSerializeFlg)
                myLogger.XmlLog("DeleteUserByPackage_Out", aResUserInfXml)

                ' このデータは、後で使用するため、メンバ変数に保持
                ' （プロダクトごとのCheck処理で必要になるため。）
                m_Response = aResUserInfXml

                ' The parameters are stored after Request returns, under DeleteUserAuthSettingMsg
                ' for this file ID.
                parameter.Add("DeleteUserAuthSettingMsg", param)
                m_HashTableFileID.Item(m_FileID) = parameter
                myLogger.log(UserPkgDataFileName, "DeleteUserByPackage_AttachmentFile", "")

                ' The reply is interpreted with the UserSetting resource text for logging.
                If CMessageUtility.IsAck(aResUserInfXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(aResUserInfXml, m_MessageNamespace)
                    ' Faultの時の処理
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Set in Finally, so the caller's ByRef variable is assigned on every path that
                ' gets past the early checks.
                executedCount = iPriority

                ' 添付ファイル削除
                If IO.File.Exists(UserPkgDataFileName) Then
                    IO.File.Delete(UserPkgDataFileName)
                End If
            End Try

        End Function

        '-------------------------------------------------------------------------------
        '    機能概要　　：	ユーザ認証データを一括削除する
        '    補足説明　　：	通信に使用した添付ファイルは通信が完了すると消去されます。
        '-------------------------------------------------------------------------------
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            ' 非対応の機種では処理をスキップ
            If isSupportUser() = False Then
                ' The device must support user operations and an authentication device; lacking
                ' either ends the call with True.
                Return True
            ElseIf isSupportAuthDevice() = False Then
                ' This is checked only after user support has been confirmed.
                Return True
            End If

            'Nullのときスキップ
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                ' With no users there is no authentication data to remove.
                Return True
            End If

            Dim addrMng As CAppReqSetPackageData
            Dim addrMngXml As String
            Dim addrMngResponseXml As String
            Dim iRetryTimesOnEstablishConnectioFail As Integer = 0
            Dim iRetryTimesOnResultError As Integer
            Dim iCallbackTimeout As Integer = 1000
            Dim bResult As Boolean
            Dim iPriority As Integer
            Dim bSerializeFlg As Boolean = True
            ' GetAuthDataType is evaluated here, outside the Try, so an exception it throws leaves
            ' this method without the Catch or Finally below.
            Dim btAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim param As Hashtable
            Dim parameter As Hashtable

            iRetryTimesOnResultError = 0
            iPriority = 0
            bResult = True
            addrMng = New CAppReqSetPackageData

            '添付ファルダ名作成
            Dim AddrAttachFileName As String = getAttachFileName("tmppkgz0")
            param = New Hashtable()
            parameter = New Hashtable()

            Try
                '設定プリント情報 _In
                addrMng.OperatorInfo.AuthKey = m_AuthKey
                addrMng.LockKey = m_LockKey

                ' The device's authentication data type picks the RequestItem: Biometric becomes
                ' BiometricAuthData, None ends with True, and any other value becomes
                ' CardAuthData.
                Select Case btAuthDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        addrMng.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        ' This Return is inside the Try, so Finally runs. It comes before the file
                        ' ID increment, so no ID is consumed.
                        Return True
                    Case Else
                        addrMng.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                addrMng.ReportInfo.Enable = CReportInfo.EnableEnum.On
                addrMng.ReportInfo.Address = m_MyAddress
                addrMng.ReportInfo.PortNo = m_CurrentCallbackPort
                addrMng.Operation = CAppReqSetPackageData.OperationEnum.Delete
                addrMng.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                addrMng.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is reached only once a concrete data type has been chosen.
                m_FileID = m_FileID + 1
                addrMng.FileID = m_FileID
                addrMngXml = CXmlSerializeUtility.GetSerializedXml(addrMng, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'NOTE: convert version to string for old module.
                CMessageUtility.MakeAuthDataPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, AddrAttachFileName, _UserInfoCollection, btAuthDataType, param)

                ' btAuthDataType was also passed to MakeAuthDataPackageDataForDelete, so the
                ' attachment's content follows the same type as RequestItem.
                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", addrMngXml)
                '設定プリント情報 _Request
                addrMngResponseXml = m_Req.Request("AppReqSetPackageData", iRetryTimesOnEstablishConnectioFail, iCallbackTimeout, addrMngXml, AddrAttachFileName, bSerializeFlg)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", addrMngResponseXml)
                ' このデータは、後で使用するため、メンバ変数に保持
                ' （プロダクトごとのCheck処理で必要になるため。）
                m_Response = addrMngResponseXml

                ' The parameters are stored under DeleteUserAuthDataMsg for this request's file
                ' ID.
                parameter.Add("DeleteUserAuthDataMsg", param)
                m_HashTableFileID.Item(m_FileID) = parameter
                myLogger.log(AddrAttachFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                ' An Ack is logged as success with the UserAuthData resource text.
                If CMessageUtility.IsAck(addrMngResponseXml, m_MessageNamespace) Then
                    log("DeltePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' The fault path fills m_Fault, calls GetOpenApiError and logs the failure
                    ' before returning False.
                    m_Fault = CMessageUtility.GetFault(addrMngResponseXml, m_MessageNamespace)
                    ' Faultの時の処理
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' In this method the Catch also logs a failure entry before returning False.
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' 添付ファイル削除
                If IO.File.Exists(AddrAttachFileName) Then
                    IO.File.Delete(AddrAttachFileName)
                End If
            End Try

        End Function

        '-------------------------------------------------------------------------------
        '    機能概要　　：	パッケージデータを使用したユーザーボックス登録
        '    補足説明　　：	通信に使用した添付ファイルは通信が完了すると消去されます。
        '                   パラメタ内のThumbnail、Statusは無視される
        '-------------------------------------------------------------------------------
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

            ' ボックスの操作を持たない機能は処理をスキップ
            If isSupportBox() = False Then
                ' Without box operations the method returns True and leaves _UserBoxList
                ' untouched.
                Return True
            End If

            'Nullのときスキップ
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                ' An empty list is skipped before any box names are rewritten.
                Return True
            End If

            Dim addrMng As CAppReqSetPackageData
            Dim addrMngXml As String
            Dim addrMngResponseXml As String
            ' These locals get their values in the assignments below the renaming loop.
            Dim iRetryTimesOnEstablishConnectioFail As Integer
            Dim iRetryTimesOnResultError As Integer
            Dim iCallbackTimeout As Integer
            Dim bResult As Boolean
            Dim iPriority As Integer
            Dim bSerializeFlg As Boolean
            Dim param As Hashtable
            Dim parameter As Hashtable

            ' Each CBoxInfo in the caller's list has its Name overwritten before anything is sent,
            ' so the caller sees the change after the call. When _BoxNameToUserName is False, a
            ' box with BoxID "12" gets Name "12"; otherwise the name comes from
            ' GetBoxNameToUserName and the creating user's name.
            For Each data As CBoxInfo In _UserBoxList
                If _BoxNameToUserName = True Then
                    data.Name = GetBoxNameToUserName(data.CreateInf.UserName)
                Else
                    data.Name = data.BoxID
                End If
            Next

            ' The values set here match the ones the other methods set when declaring their
            ' locals.
            iRetryTimesOnEstablishConnectioFail = 0
            iCallbackTimeout = 1000

            iRetryTimesOnResultError = 0
            iPriority = 0
            bResult = True
            bSerializeFlg = True
            ' The renaming loop runs outside the Try, so an exception there propagates before any
            ' header or file ID is created.
            addrMng = New CAppReqSetPackageData


            '添付ファルダ名作成
            Dim boxPkgDataFileName As String = getAttachFileName("tmppkgbd0")

            ' 実行するためのデータを生成する
            param = New Hashtable()
            ' param receives the box data from MakeUserBoxPackageData.
            parameter = New Hashtable()

            ' From here on, failures return False and the attachment is cleaned up.
            Try
                '設定プリント情報 _In
                addrMng.OperatorInfo.AuthKey = m_AuthKey
                addrMng.LockKey = m_LockKey
                ' UserBox with Add registers the boxes listed in the attachment.
                addrMng.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                addrMng.ReportInfo.Enable = CReportInfo.EnableEnum.On
                addrMng.ReportInfo.Address = m_MyAddress
                addrMng.ReportInfo.PortNo = m_CurrentCallbackPort
                addrMng.Operation = CAppReqSetPackageData.OperationEnum.Add
                addrMng.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                addrMng.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter advances, so this request's parameters go under the new ID.
                m_FileID = m_FileID + 1
                addrMng.FileID = m_FileID
                addrMngXml = CXmlSerializeUtility.GetSerializedXml(addrMng, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'NOTE: convert version to string for old module.
                CMessageUtility.MakeUserBoxPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, boxPkgDataFileName, _UserBoxList, param)

                ' The attachment was built from _UserBoxList after the renaming loop, so the
                ' rewritten names are the ones sent.
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", addrMngXml)
                '設定プリント情報 _Request
                addrMngResponseXml = m_Req.Request("AppReqSetPackageData", iRetryTimesOnEstablishConnectioFail, iCallbackTimeout, addrMngXml, boxPkgDataFileName, bSerializeFlg)
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", addrMngResponseXml)
                ' このデータは、後で使用するため、メンバ変数に保持
                ' （プロダクトごとのCheck処理で必要になるため。）
                m_Response = addrMngResponseXml

                ' The parameters are stored after Request returns, under CreateUserBoxMsg.
                parameter.Add("CreateUserBoxMsg", param)
                m_HashTableFileID.Item(m_FileID) = parameter
                myLogger.log(boxPkgDataFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")

                ' The reply is logged with the UserBox resource text.
                If CMessageUtility.IsAck(addrMngResponseXml, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    m_Fault = CMessageUtility.GetFault(addrMngResponseXml, m_MessageNamespace)
                    ' Faultの時の処理
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False
                End If
                ' True is returned only after an Ack reply.
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' 添付ファイル削除
                If IO.File.Exists(boxPkgDataFileName) Then
                    IO.File.Delete(boxPkgDataFileName)
                End If
            End Try
        End Function

        '2010/03/18
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean
            ' The request is composed as a literal XML string rather than serialized from a
            ' request object. No attachment or file ID is involved.
            Dim aReq As String
            Dim aRes As String
            Dim iRetryTimesOnEstablishConnectFail As Integer = 0
            Dim iRetryTimesOnResultError As Integer = 0

            ' m_AuthKey fills the AuthKey element and RequestItem is fixed to Fax.
            aReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", aReq)
                ' This four-argument Request call passes two retry counts, both 0, in the
                ' positions where the package methods pass a retry count and the callback timeout.
                aRes = m_Req.Request("AppReqGetDeviceInfoDetail", iRetryTimesOnEstablishConnectFail, iRetryTimesOnResultError, aReq)
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", aRes)
                ' The raw reply is kept in m_Response, as in the package methods.
                m_Response = aRes

                ' On an Ack, SetDeviceFaxSetting parses the reply into the fax setting object
                ' under DeviceDataB02, and its Boolean result becomes this method's result.
                If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                    If CMessageUtility.SetDeviceFaxSetting(aRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) Then
                        Return True

                    Else
                        Return False
                    End If
                Else
                    ' On a Fault, m_Fault is filled before GetOpenApiError is called.
                    m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions return False without updating m_Fault.
                Return False
            End Try

        End Function

    End Class
End Namespace
