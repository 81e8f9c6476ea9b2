' Sends bulk package requests to a device and reads two device settings, as part of the
' CSdkSequence partial class. Each package method checks a support flag and its input, then fills
' a CAppReqSetPackageData header with the session's auth key, lock key and callback address. It
' serializes that header to XML, has CMessageUtility write the item data to a temporary attachment
' file, and posts both through m_Req.Request. Every package call takes the next m_FileID and
' stores that file's message hash in m_HashTableFileID under the same ID, so this shared counter
' and table tie each sent file to its data. The two read methods post hand-built XML and, on an
' Ack, copy the reply into m_targetDevice; a non-Ack reply sets m_Fault and calls GetOpenApiError.
' The closing helpers compare the before and after device snapshots.
Imports System.IO
Imports System.Windows.Forms
Imports CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Namespace SdkLibV71.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Package処理"

#Region "抽象化住所録書込"
    ''' <summary>
    ''' Sends the abbreviated address book with its photo data as an Add package. True is returned
    ''' when the device lacks either feature or no data is produced, so True means nothing failed
    ''' rather than that data was uploaded. False comes from a non-Ack reply or from any exception,
    ''' which is swallowed without a log entry.
    ''' </summary>
    Public Function WriteAbbrPhotoDataByPackage() As Boolean

        '対応チェック
        If Me.isSupportAbbr() = False Then
            Return True
        End If


        '対応チェック
        If Me.isSupportPhotoData() = False Then
            Return True
        End If

        Dim _MsgPkgDat As CAppReqSetPackageData

        Dim _RequestItem As CAppReqSetPackageData.RequestItemEnum
        Dim _TotalCount As Integer
        Dim _ExecuteCount As Integer
        Dim _IncludeAll As Boolean

        ' A _TotalCount of 0, an _ExecuteCount of 1000 and _IncludeAll True go straight to
        ' m_Req.Request; every package method in this file passes these same three values.
        _TotalCount = 0
        _ExecuteCount = 1000
        _IncludeAll = True

        _MsgPkgDat = New CAppReqSetPackageData
        ' Each package method uses its own prefix for the attachment name. The Finally block
        ' deletes this file on every exit from the Try, including early returns and exceptions.
        Dim strAttachFile As String = Me.getAttachFileName("tmppkgap0")

        'Xmlに記載するMsgハッシュ
        Dim hashTableXmlMsg As New Hashtable
        'MPパラメータにセットするMsgハッシュ
        Dim hashTableMpMsg As New System.Collections.Hashtable

        Try

            'Xml生成処理
            _MsgPkgDat.OperatorInfo.AuthKey = m_AuthKey
            _MsgPkgDat.LockKey = m_LockKey
            _RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo
            _MsgPkgDat.RequestItem = _RequestItem
            ' ReportInfo is switched on with this client's address and current callback port,
            ' which tells the device where to report the package result.
            _MsgPkgDat.ReportInfo.Enable = CReportInfo.EnableEnum.On
            _MsgPkgDat.ReportInfo.Address = m_MyAddress
            _MsgPkgDat.ReportInfo.PortNo = m_CurrentCallbackPort
            ' The header uses Csv format and StartFlag Off. The delete methods below build the
            ' same header and differ only in Operation and RequestItem.
            _MsgPkgDat.Operation = CAppReqSetPackageData.OperationEnum.Add
            _MsgPkgDat.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            _MsgPkgDat.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' The shared counter is advanced before serialization, so the header and the
            ' m_HashTableFileID entry carry the same ID. For example, with m_FileID at 5 the
            ' request goes out as FileID 6, and its message hash is stored under key 6.
            m_FileID += 1
            _MsgPkgDat.FileID = m_FileID ' ファイルIDをふる

            '電文発信
            Dim sendMessage As String
            ' The header is serialized with the session's message namespace before the attachment
            ' exists. The header holds no item data; the items travel in the file written next.
            sendMessage = CXmlSerializeUtility.GetSerializedXml(_MsgPkgDat, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            '抽象化住所録関連のパッケージデータファイルの作成
            '①抽象化住所録情報、写真図章データをcsvに出力する
            CMessageUtility.MakeAbbrPhotoPackageData(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString _
                                                 , CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString _
                                                , m_ProductName _
                                                , strAttachFile _
                                                , m_targetDevice.DeviceData.Address.AbbrCollection _
                                                , hashTableXmlMsg)

            ' A missing or empty hash means the address entries produced no package data, so
            ' nothing is sent and True is returned. The counter has already advanced, and Finally
            ' still removes any file that was written.
            If hashTableXmlMsg Is Nothing OrElse hashTableXmlMsg.Count = 0 Then
                Return True
            End If

            '②パッケージデータの送信
            myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", sendMessage)
            ' The header XML and the attachment path go out together in one request. The reply
            ' text is then kept in m_Response as the last exchange for the rest of the class.
            Dim ResMsg As String = m_Req.Request("AppReqSetPackageData", _TotalCount, _ExecuteCount _
                                                , sendMessage, strAttachFile, _IncludeAll)
            myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", ResMsg)
            m_Response = ResMsg

            '送信されたファイルの記録
            hashTableMpMsg.Add("SetPhotoDataMsg", hashTableXmlMsg)
            ' The stored value is a one-entry hash whose key names the message kind (here
            ' SetPhotoDataMsg) and whose value is the hash produced along with the file. It is
            ' stored before the Ack check, so the entry exists even when the device rejects the
            ' package.
            m_HashTableFileID(m_FileID) = hashTableMpMsg

            ' The attachment path is logged here, before Finally deletes the file.
            myLogger.log(strAttachFile, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")
            ' On a non-Ack reply the fault is parsed into m_Fault and GetOpenApiError runs before
            ' the failure is logged, so the error state is already set when the caller sees False.
            If CMessageUtility.IsAck(ResMsg, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("Photo"))
            Else
                m_Fault = CMessageUtility.GetFault(ResMsg, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("Photo"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' 使い終わったらキャンセルが押されるか押されないかに関わらずファイルを削除する
            If File.Exists(strAttachFile) Then
                File.Delete(strAttachFile)
            End If
        End Try

    End Function
#End Region

#Region "抽象化住所録削除"
#End Region

#Region "認証付き機能（Track)削除"
    ''' <summary>
    ''' Track削除パッケージデータを作成し、デバイスへ送信する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        ' MakeTrackPackageDataForDelete fills this hash with the per-item data for the tracks
        ' being deleted. It is then stored under the new FileID under the key DeleteTrackMsg.
        Dim _CoodinateSerializedXml As New Hashtable

        Dim _MsgPkgDat As CAppReqSetPackageData

        Dim _RequestItem As CAppReqSetPackageData.RequestItemEnum
        Dim _TotalCount As Integer
        Dim _ExecuteCount As Integer
        Dim _ExecutedCount As Integer
        Dim _IncludeAll As Boolean

        '対応チェック
        If Me.isSupportTrack = False Then
            Return True
        End If


        'DeleteするTrackが存在しなければ実行しない
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            ' An unsupported feature or an empty collection returns True before a FileID is taken
            ' or any file is named.
            Return True
        End If


        ' _ExecutedCount is copied to the ByRef executedCount in Finally, so the caller's variable
        ' is written on every exit after this point. It is not written on the two early returns
        ' above.
        _TotalCount = 0 'Count
        _ExecuteCount = 1000 'Total
        _ExecutedCount = 0
        _IncludeAll = True

        _MsgPkgDat = New CAppReqSetPackageData
        Dim strAttachFile As String = Me.getAttachFileName("tmppkgtd0")

        'MPに設定するコレクション
        Dim hashTableMpMsg As New System.Collections.Hashtable

        Try
            _MsgPkgDat.OperatorInfo.AuthKey = m_AuthKey
            _MsgPkgDat.LockKey = m_LockKey

            _RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
            _MsgPkgDat.RequestItem = _RequestItem
            _MsgPkgDat.ReportInfo.Enable = CReportInfo.EnableEnum.On
            _MsgPkgDat.ReportInfo.Address = m_MyAddress
            _MsgPkgDat.ReportInfo.PortNo = m_CurrentCallbackPort
            ' A Delete operation with RequestItem Track asks the device to remove the listed
            ' tracks rather than add them.
            _MsgPkgDat.Operation = CAppReqSetPackageData.OperationEnum.Delete
            _MsgPkgDat.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            _MsgPkgDat.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            _MsgPkgDat.FileID = m_FileID ' ファイルIDをふる

            '電文発信
            Dim sendMessage As String
            sendMessage = CXmlSerializeUtility.GetSerializedXml(_MsgPkgDat, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            'Track関連のパッケージデータファイルの作成
            CMessageUtility.MakeTrackPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString _
                                                        , CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString _
                                                        , m_ProductName _
                                                        , strAttachFile _
                                                        , _TrackInfoCollection _
                                                        , _CoodinateSerializedXml)

            'ファイル書込メッセージの作成
            hashTableMpMsg.Add("DeleteTrackMsg", _CoodinateSerializedXml)

            ' Unlike the other package methods, this record is stored before the request is sent,
            ' so it is in place even if m_Req.Request throws.
            m_HashTableFileID(m_FileID) = hashTableMpMsg

            myLogger.XmlLog("DeleteTrackByPackage_In", sendMessage)
            Dim ResMsg As String = m_Req.Request("AppReqSetPackageData", _TotalCount, _ExecuteCount _
                                                 , sendMessage, strAttachFile, _IncludeAll)
            myLogger.XmlLog("DeleteTrackByPackage_Out", ResMsg)
            m_Response = ResMsg

            myLogger.log(strAttachFile, "DeleteTrackByPackage_AttachmentFile", "")
            If CMessageUtility.IsAck(ResMsg, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("TrackSetting"))
            Else
                m_Fault = CMessageUtility.GetFault(ResMsg, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            executedCount = _ExecutedCount
            ' 使い終わったらキャンセルが押されるか押されないかに関わらずファイルを削除する
            If File.Exists(strAttachFile) Then
                File.Delete(strAttachFile)
            End If
        End Try
    End Function
#End Region

#Region "認証付き機能（User）削除"
    ''' <summary>
    ''' User削除パッケージデータを作成し、デバイスへ送信する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        ' Follows the same flow as DeleteTrackByPackage, but with RequestItem UserAuth and the
        ' users' delete data from MakeUserPackageDataForDelete.
        Dim _CoodinateSerializedXml As New Hashtable

        Dim _MsgPkgDat As CAppReqSetPackageData

        Dim _RequestItem As CAppReqSetPackageData.RequestItemEnum
        Dim _TotalCount As Integer
        Dim _ExecuteCount As Integer
        Dim _ExecutedCount As Integer
        Dim _IncludeAll As Boolean

        '対応チェック
        If Me.isSupportUser = False Then
            Return True
        End If


        'DeleteするUserが存在しなければ実行しない
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            ' An unsupported user feature or an empty collection returns True without writing
            ' executedCount.
            Return True
        End If


        _TotalCount = 0 'Count
        _ExecuteCount = 1000 'Total
        _ExecutedCount = 0
        _IncludeAll = True

        _MsgPkgDat = New CAppReqSetPackageData
        Dim strAttachFile As String = Me.getAttachFileName("tmppkgud0")

        'MPに設定するコレクション
        Dim hashTableMpMsg As New System.Collections.Hashtable

        Try
            _MsgPkgDat.OperatorInfo.AuthKey = m_AuthKey
            _MsgPkgDat.LockKey = m_LockKey

            _RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
            _MsgPkgDat.RequestItem = _RequestItem
            _MsgPkgDat.ReportInfo.Enable = CReportInfo.EnableEnum.On
            _MsgPkgDat.ReportInfo.Address = m_MyAddress
            _MsgPkgDat.ReportInfo.PortNo = m_CurrentCallbackPort
            _MsgPkgDat.Operation = CAppReqSetPackageData.OperationEnum.Delete
            _MsgPkgDat.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            _MsgPkgDat.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            _MsgPkgDat.FileID = m_FileID ' ファイルIDをふる

            '電文発信
            Dim sendMessage As String
            sendMessage = CXmlSerializeUtility.GetSerializedXml(_MsgPkgDat, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            'User関連のパッケージデータファイルの作成
            CMessageUtility.MakeUserPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString _
                                                        , CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString _
                                                        , m_ProductName _
                                                        , strAttachFile _
                                                        , _UserInfoCollection _
                                                        , _CoodinateSerializedXml)


            myLogger.XmlLog("DeleteUserByPackage_In", sendMessage)
            Dim ResMsg As String = m_Req.Request("AppReqSetPackageData", _TotalCount, _ExecuteCount _
                                                 , sendMessage, strAttachFile, _IncludeAll)
            myLogger.XmlLog("DeleteUserByPackage_Out", ResMsg)
            m_Response = ResMsg

            'ファイル書込メッセージの作成
            hashTableMpMsg.Add("DeleteUserAuthSettingMsg", _CoodinateSerializedXml)

            ' Here the record is stored after the reply arrives but before the Ack check, so a
            ' rejected package still leaves its entry under this FileID.
            m_HashTableFileID(m_FileID) = hashTableMpMsg

            myLogger.log(strAttachFile, "DeleteUserByPackage_AttachmentFile", "")
            If CMessageUtility.IsAck(ResMsg, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("UserSetting"))
            Else
                m_Fault = CMessageUtility.GetFault(ResMsg, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("UserSetting"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            executedCount = _ExecutedCount
            ' 使い終わったらキャンセルが押されるか押されないかに関わらずファイルを削除する
            If File.Exists(strAttachFile) Then
                File.Delete(strAttachFile)
            End If
        End Try
    End Function
#End Region

#Region "認証付き機認証情報削除"
    ''' <summary>
    ''' 認証情報削除パッケージデータを作成し、デバイスへ送信する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        'ログインユーザ管理非対応の場合は処理を行わない
        If Me.isSupportUser = False Then
            Return True
        End If


        '認証デバイス非対応の場合は処理を行わない
        If isSupportAuthDevice() = False Then
            Return True
        End If

        ' The user feature and auth-device support must both be present and at least one user must
        ' be given; otherwise True is returned without sending anything.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        ' The auth data type is read before the Try, so an exception from GetAuthDataType is not
        ' caught here and reaches the caller.
        Dim _AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()


        Dim _MsgPkgDat As CAppReqSetPackageData

        Dim _RequestItem As CAppReqSetPackageData.RequestItemEnum
        Dim _TotalCount As Integer
        Dim _ExecuteCount As Integer
        Dim _IncludeAll As Boolean

        _TotalCount = 0 'Count
        _ExecuteCount = 1000 'Total
        _IncludeAll = True

        _MsgPkgDat = New CAppReqSetPackageData
        Dim strAttachFile As String = Me.getAttachFileName("tmppkgz0")

        'Xmlに記載するMsgハッシュ
        Dim _MsgHashTable As New Hashtable
        'MPパラメータにセットするMsgハッシュ
        Dim hashTableMpMsg As New System.Collections.Hashtable

        Try
            _MsgPkgDat.OperatorInfo.AuthKey = m_AuthKey
            _MsgPkgDat.LockKey = m_LockKey
            ' The auth data type picks the package item: Biometric sends BiometricAuthData, None
            ' ends the method with True, and any other value sends CardAuthData.
            Select Case _AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    _RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                    ' Returning from inside the Try still runs Finally, which deletes the
                    ' attachment only if it exists. Nothing has been written yet at this point,
                    ' and no FileID has been taken.
                    Return True
                Case Else
                    _RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
            End Select

            _MsgPkgDat.RequestItem = _RequestItem
            _MsgPkgDat.ReportInfo.Enable = CReportInfo.EnableEnum.On
            _MsgPkgDat.ReportInfo.Address = m_MyAddress
            _MsgPkgDat.ReportInfo.PortNo = m_CurrentCallbackPort
            _MsgPkgDat.Operation = CAppReqSetPackageData.OperationEnum.Delete
            _MsgPkgDat.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            _MsgPkgDat.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            _MsgPkgDat.FileID = m_FileID ' ファイルIDをふる

            '電文発信
            Dim sendMessage As String
            sendMessage = CXmlSerializeUtility.GetSerializedXml(_MsgPkgDat, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            '認証情報一括削除のためのパッケージデータファイルの作成
            Dim _AuthDeviceType As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType '生体認証デバイス種類
            ' The biometric device type is read from the device's permanent settings and passed
            ' whatever the auth data type is, so a card package also receives it.
            CMessageUtility.MakeAuthDataPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString _
                                                     , CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString _
                                                     , m_ProductName _
                                                     , strAttachFile _
                                                     , _UserInfoCollection _
                                                     , _AuthDataType _
                                                     , _AuthDeviceType _
                                                     , _MsgHashTable)

            myLogger.XmlLog("DeleteUserAuthDataByPackage_In", sendMessage)
            Dim ResMsg As String = m_Req.Request("AppReqSetPackageData", _TotalCount, _ExecuteCount _
                                                 , sendMessage, strAttachFile, _IncludeAll)
            myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", ResMsg)
            m_Response = ResMsg

            'ファイル書込メッセージの作成
            hashTableMpMsg.Add("DeleteUserAuthDataMsg", _MsgHashTable)

            m_HashTableFileID(m_FileID) = hashTableMpMsg

            myLogger.log(strAttachFile, "DeleteUserAuthDataByPackage_AttachmentFile", "")
            If CMessageUtility.IsAck(ResMsg, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("UserAuthData"))
            Else
                m_Fault = CMessageUtility.GetFault(ResMsg, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            End If


            Return True
        Catch ex As Exception
            ' Only this package method logs a failure from its Catch block; the others return
            ' False silently on exceptions.
            log("DeletePackageData", False, GetMessageResource("UserAuthData"))
            Return False
        Finally
            If File.Exists(strAttachFile) Then
                File.Delete(strAttachFile)
            End If
        End Try

    End Function
#End Region

#Region "認証付き機能（ユーザボックス）書込"
    ''' <summary>
    ''' Adds user boxes on the device as one package. Before sending, it overwrites each box's Name
    ''' in the caller's own list, so the renamed entries stay visible to the caller whether or not
    ''' the send succeeds.
    ''' </summary>
    Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

        '対応チェック
        If Me.isSupportBox() = False Then
            Return True
        End If

        ' Names are changed only after both checks pass, so an unsupported device or an empty list
        ' leaves the caller's boxes untouched.
        If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
            Return True
        End If

        'ボックスIDを指定する場合(印影の場合)はユーザー管理の名前を登録する必要あり
        For Each item As Device.Box.CBoxInfo In _UserBoxList
            ' With _BoxNameToUserName True, the name comes from GetBoxNameToUserName applied to
            ' the creator's user name. Otherwise the box simply takes its BoxID text as its Name.
            If _BoxNameToUserName = True Then
                'ボックス番号をユーザー名に修正
                item.Name = GetBoxNameToUserName(item.CreateInf.UserName)
            Else
                item.Name = item.BoxID
            End If
        Next


        Dim _MsgPkgDat As CAppReqSetPackageData

        Dim _RequestItem As CAppReqSetPackageData.RequestItemEnum
        Dim _TotalCount As Integer
        Dim _ExecuteCount As Integer
        Dim _IncludeAll As Boolean

        _TotalCount = 0
        _ExecuteCount = 1000
        _IncludeAll = True

        _MsgPkgDat = New CAppReqSetPackageData
        Dim strAttachFile As String = Me.getAttachFileName("tmppkgbd0")

        'Xmlに記載するMsgハッシュ
        Dim hashTableXmlMsg As New Hashtable
        'MPパラメータにセットするMsgハッシュ
        Dim hashTableMpMsg As New System.Collections.Hashtable

        Try

            'Xml生成処理
            _MsgPkgDat.OperatorInfo.AuthKey = m_AuthKey
            _MsgPkgDat.LockKey = m_LockKey

            '書込む電文の情報を設定する
            _RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
            _MsgPkgDat.RequestItem = _RequestItem
            _MsgPkgDat.ReportInfo.Enable = CReportInfo.EnableEnum.On
            _MsgPkgDat.ReportInfo.Address = m_MyAddress
            _MsgPkgDat.ReportInfo.PortNo = m_CurrentCallbackPort
            _MsgPkgDat.Operation = CAppReqSetPackageData.OperationEnum.Add
            _MsgPkgDat.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            _MsgPkgDat.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            _MsgPkgDat.FileID = m_FileID ' ファイルIDをふる

            '電文発信
            Dim sendMessage As String
            sendMessage = CXmlSerializeUtility.GetSerializedXml(_MsgPkgDat, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            'ユーザーボックス関連のパッケージデータファイルの作成
            CMessageUtility.MakeUserBoxPackageData(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString _
                                                 , CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString _
                                                 , m_ProductName _
                                                 , strAttachFile _
                                                 , _UserBoxList _
                                                 , hashTableXmlMsg)

            'パッケージデータの送信
            myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", sendMessage)
            Dim ResMsg As String = m_Req.Request("AppReqSetPackageData", _TotalCount, _ExecuteCount _
                                                  , sendMessage, strAttachFile, _IncludeAll)
            myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", ResMsg)
            m_Response = ResMsg

            '送信されたファイルの記録
            hashTableMpMsg.Add("CreateUserBoxMsg", hashTableXmlMsg)
            ' Recorded under CreateUserBoxMsg after the reply arrives and before the Ack check, as
            ' in the address book upload.
            m_HashTableFileID(m_FileID) = hashTableMpMsg

            myLogger.log(strAttachFile, "CreateUserPrivateBoxByPackage_AttachmentFile", "")
            If CMessageUtility.IsAck(ResMsg, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("UserBox"))
            Else
                m_Fault = CMessageUtility.GetFault(ResMsg, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("UserBox"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' 使い終わったらキャンセルが押されるか押されないかに関わらずファイルを削除する
            If File.Exists(strAttachFile) Then
                File.Delete(strAttachFile)
            End If
        End Try
    End Function
#End Region

#Region "認証付き機能（ユーザボックス）削除"
#End Region

#Region "認証付き機能（権限）書込"
#End Region

#Region "認証付き機能（権限）削除"
#End Region

#End Region

#Region "Trackの取得"
#End Region

#Region "Permitの取得情報の取得（読込）"
#End Region

#Region "機械設定の取得（AdminSetting_Network)"
    ''' <summary>
    ''' DeviceInfo情報の取得（ファックス設定）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDeviceInfoDetail_FaxSetting() As Boolean

        ' For a device reporting IsSparrow_1_2_SFP_Device, the fax read is skipped and True is
        ' returned, leaving DeviceFaxSetting as it was.
        If m_targetDevice.IsSparrow_1_2_SFP_Device Then
            'Sparrow 1.2 + SFP 非対応　取得しない
            Return True
        End If

        Dim SendMsg As String
        ' The request is composed with String.Format, placing m_AuthKey directly in the AuthKey
        ' element. No package header or attachment is involved.
        SendMsg = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        ' Offset and total are both 0 for this single request.
        Dim offset As Integer = 0
        Dim total As Integer = 0

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", SendMsg)
            Dim ResMsg As String = m_Req.Request("AppReqGetDeviceInfoDetail", offset, total, SendMsg)
            myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", ResMsg)
            m_Response = ResMsg
            If CMessageUtility.IsAck(ResMsg, m_MessageNamespace) Then
                ' On an Ack the reply is parsed into the existing DeviceFaxSetting object of
                ' m_targetDevice. A False from that parse makes the whole read fail even though
                ' the device acknowledged.
                If CMessageUtility.SetDeviceFaxSetting(ResMsg, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) = False _
                   Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(ResMsg, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Exceptions become False without updating m_Fault.
            Return False
        End Try

        Return True

    End Function
#End Region

#Region "機械設定の書込（認証関連機能（管理者設定(パネル外)）"

#Region "認証関連機能（パネルパタンセキュリティーポリシー情報）読込"
    ''' <summary>
    ''' Reads the panel pattern security policy into m_targetDevice's AuthCustomPatternSetting.
    ''' Unlike the fax read, it has no device exclusion, and the result of SetPanelPatternSetting is
    ''' not checked. Only a non-Ack reply or an exception returns False.
    ''' </summary>
    Public Function GetPanelPatternSetting() As Boolean

        Dim SendMsg As String
        SendMsg = String.Format("<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", m_AuthKey)
        Dim offset As Integer = 0
        Dim total As Integer = 0

        Try
            myLogger.XmlLog("GetPanelPatternSetting_In", SendMsg)
            Dim ResMsg As String = m_Req.Request("AppReqGetPanelPatternSetting", offset, total, SendMsg)
            myLogger.XmlLog("GetPanelPatternSetting_Out", ResMsg)
            m_Response = ResMsg
            If CMessageUtility.IsAck(ResMsg, m_MessageNamespace) Then
                CMessageUtility.SetPanelPatternSetting(ResMsg, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
            Else
                m_Fault = CMessageUtility.GetFault(ResMsg, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function
#End Region

#End Region

    ''' <summary>
    ''' Returns True when PrintEasyAuthentication differs between the before and after snapshots.
    ''' The result rests on Equals for CPrintEasyAuthentication; without an override, that is
    ''' reference equality. A missing before object throws NullReferenceException.
    ''' </summary>
    Protected Function isModifiedPrintEasyAuthentication() As Boolean
        Dim _detailBefore As CPrintEasyAuthentication = m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
        Dim _detailAfter As CPrintEasyAuthentication = m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
        Return Not (_detailBefore.Equals(_detailAfter))
    End Function

    ''' <summary>
    ''' Returns True when AuthDataSearch differs between the snapshots, with the same dependence on
    ''' Equals and on a non-null before object.
    ''' </summary>
    Protected Function isModifiedAuthDataSearch() As Boolean
        Dim _detailBefore As CAuthDataSearch = m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
        Dim _detailAfter As CAuthDataSearch = m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch
        Return Not (_detailBefore.Equals(_detailAfter))
    End Function
    ''' <summary>
    ''' Returns True when the AndroidPanel network setting differs between the snapshots. As above,
    ''' Equals on CAndroidPanel decides the result, and a missing before object throws.
    ''' </summary>
    Protected Function isModifiedAndroidPanel() As Boolean
        Dim _detailBefore As DataObjectV71.Device.AdminSetting.Network.CAndroidPanel = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
        Dim _detailAfter As DataObjectV71.Device.AdminSetting.Network.CAndroidPanel = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
        Return Not (_detailBefore.Equals(_detailAfter))
    End Function

End Class
End Namespace
