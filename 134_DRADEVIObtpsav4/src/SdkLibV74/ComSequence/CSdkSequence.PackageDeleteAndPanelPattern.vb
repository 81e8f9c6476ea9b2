' Sends package-data requests to the device that add address-book photo data, delete tracks, users
' or user auth data, and create user private boxes. It also reads fax and login-panel settings,
' and reports whether three settings differ between the before and after device data. Each package
' method fills a CAppReqSetPackageData with the auth and lock keys and callback address, and takes
' a new m_FileID. It serializes the request, has CMessageUtility write a temporary CSV attachment
' and fill a message table, then sends both through m_Req.Request. It caches the reply in
' m_Response and files the message table in m_HashTableFileID under that file ID. The shared
' counter, table and m_Fault tie the calls together.
Imports System
Imports System.Xml.XPath

Imports System.Runtime.InteropServices

Imports System.IO

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "基本動作設定"

#End Region

#Region " 共通プロパティ "



#End Region

#Region " アプリの動作に影響を与えない公開メソッド "
        ''' <summary>
        ''' アドレス帳経由でユーザープロパティにPhotoのasciiデータを
        ''' 書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrPhotoDataByPackage() As Boolean
            ' An unsupported feature counts as success: True is returned and nothing is sent, so a
            ' caller running several package steps is not stopped by a device lacking address-book
            ' support.
            If Not Me.isSupportAbbr Then
                Return True
            End If
            ' As above: without photo-data support the method returns True before any file ID is
            ' consumed or any attachment name is taken.
            If Not Me.isSupportPhotoData Then
                Return True
            End If
            'メソッド内変数定義 
            Dim request As String
            Dim response As String
            ' noticeIndex, noticeReserve and useNotice are passed straight to m_Req.Request. The
            ' package methods set 1000 and True below, while the Get methods near the end pass 0
            ' and use the overload without a notice flag or attachment.
            Dim noticeIndex As Integer = 0
            Dim noticeReserve As Integer
            Dim useNotice As Boolean

            ' A fresh request object is built on each call, so no field set by an earlier package
            ' request carries over into this one.
            Dim objSetPackageData As New CAppReqSetPackageData
            ' Names the temporary attachment file. MakeAbbrPhotoPackageData writes it,
            ' m_Req.Request sends it, and the Finally block deletes it on every path out of the
            ' Try.
            Dim tempFileName As String = getAttachFileName("tmppkgap0")

            ' Filled by MakeAbbrPhotoPackageData while it builds the attachment. It is later
            ' wrapped in Data under the key "SetPhotoDataMsg" and kept per file ID, so the
            ' matching entry can be found when the device reports back.
            Dim SetPhotoDataMsg As Hashtable
            SetPhotoDataMsg = New Hashtable
            Dim Data As Hashtable
            Data = New Hashtable


            'Note:使用前に毎回インスタンスが作成され初期化されるため作成時点での初期値はここで設定する。
            '     但し明示的な処理が必要ではない場合、作成時点の初期値は設定されているはずのため省略可。
            noticeReserve = 1000
            ' Set explicitly on every call because the locals start fresh each time; the values
            ' are the ones the package requests share.
            useNotice = True


            '作成したリクエストをメンバーオブジェクトに格納する。
            'メソッド内ローカル変数以外に値をセットする必要がある場合ここで行う 
            Try
                ' m_AuthKey and m_LockKey must already hold valid values from earlier steps of the
                ' sequence; this method only copies them into the request.
                objSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                objSetPackageData.LockKey = m_LockKey

                ' RequestItem together with Operation (Photo, Add) tells the device what the
                ' attached CSV holds and what to do with it.
                objSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo
                ' With reporting on, the device is told to report back to m_MyAddress on
                ' m_CurrentCallbackPort. That report is the reason the message table is kept under
                ' the file ID.
                objSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objSetPackageData.ReportInfo.Address = m_MyAddress
                objSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

                objSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                objSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' Every package request in this file sends StartFlag Off and FileFormat Csv; only
                ' RequestItem and Operation change between methods.
                objSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The counter is advanced before it is copied, so each request carries a new ID
                ' and the same number keys m_HashTableFileID. Example: if m_FileID was 4, the
                ' request carries 5 and Data is stored under 5.
                m_FileID += 1
                objSetPackageData.FileID = m_FileID

                ' The request XML is serialized before the attachment is built, so it does not
                ' depend on the file contents, only on the fields set above.
                request = CXmlSerializeUtility.GetSerializedXml(objSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'アドレスデータファイル作成、暗号化

                CMessageUtility.MakeAbbrPhotoPackageData(CType(m_OapVersion, DataModels.Version).Major.ToString, CType(m_OapVersion, DataModels.Version).Minor.ToString, Me.m_ProductName, tempFileName, m_targetDevice.DeviceData.Address.AbbrCollection, SetPhotoDataMsg)

                ' When no photo entries were produced, nothing is sent and True is returned.
                ' m_FileID has already been advanced, so that ID is skipped with no table entry,
                ' and the Finally block still removes any temporary file.
                If SetPhotoDataMsg Is Nothing OrElse SetPhotoDataMsg.Count = 0 Then
                    Return True
                End If

                ' Request and response XML are logged around the call under paired _In/_Out names
                ' so the exchange can be matched in the log.
                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", request)
                'リクエストを発行する
                response = m_Req.Request("AppReqSetPackageData", noticeIndex, noticeReserve, request, tempFileName, useNotice)
                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", response)

                'アプリケーションレベルでのキャッシングを実施
                m_Response = response

                ' Stored only after the request returns, through the indexer rather than Add. A
                ' key already in the table is overwritten instead of throwing. If Request throws,
                ' no entry is made for this file ID.
                Data.Add("SetPhotoDataMsg", SetPhotoDataMsg)
                m_HashTableFileID(m_FileID) = Data

                ' Logs the attachment file name before the Finally block deletes the file.
                myLogger.log(tempFileName, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

                'サブメソッド「レスポンスチェック処理(ヘルパーメソッド)」を利用し
                'レスポンスのチェックを行う。
                'ヘルパーメソッドは共通メンバーに依存するため利用は必須ではないが利用は推奨
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'log 設定情報を変更しました。 機能：{0}
                    log("SetPackageData", True, GetMessageResource("Photo"))
                Else
                    ' On a non-ack reply, the fault is parsed into m_Fault before GetOpenApiError
                    ' is called, and only then is the failure logged and False returned.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    'log 設定情報の変更に失敗しました。 機能：{0}
                    log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception, from serialization, file building or the request itself, becomes
                ' False with no log entry and no m_Fault update.
                Return False
            Finally
                'アドレスデータファイル削除
                If File.Exists(tempFileName) Then
                    ' Runs after every return inside the Try, including the early True at the
                    ' empty-message check, so no attachment file is left behind.
                    File.Delete(tempFileName)
                End If

            End Try

        End Function
        ''' <summary>
        ''' Track情報設定削除(SetPackageData利用)
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track情報コレクション</param>
        ''' <param name="executedCount">処理済みデーター件数</param>
        ''' <returns>[True]：成功<br/>[False]：失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As Device.UserAuth.CTrackInfoCollection, ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean
            ' Unsupported track feature: True with nothing sent and executedCount left as the
            ' caller passed it, because the Finally that clears it is not reached.
            If Not Me.isSupportTrack Then
                Return True
            End If
            ' Nothing or an empty collection is success. This check comes before any file ID or
            ' attachment name is taken.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If
            'メソッド内変数定義 
            Dim request As String
            Dim response As String
            Dim noticeIndex As Integer = 0
            Dim noticeReserve As Integer
            Dim useNotice As Boolean

            Dim objSetPackageData As New CAppReqSetPackageData
            ' Attachment prefix differs per method, so each kind of package gets its own temporary
            ' file name.
            Dim tempFileName As String = getAttachFileName("tmppkgtd0")

            Dim DeleteTrackMsg As Hashtable
            DeleteTrackMsg = New Hashtable
            Dim Data As Hashtable
            Data = New Hashtable


            'Note:使用前に毎回インスタンスが作成され初期化されるため作成時点での初期値はここで設定する。
            '     但し明示的な処理が必要ではない場合、作成時点の初期値は設定されているはずのため省略可。
            noticeReserve = 1000
            useNotice = True


            '作成したリクエストをメンバーオブジェクトに格納する。
            'メソッド内ローカル変数以外に値をセットする必要がある場合ここで行う 
            Try
                objSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                objSetPackageData.LockKey = m_LockKey

                ' Track with Delete: the attached CSV lists the tracks to remove, built from
                ' _TrackInfoCollection by MakeTrackPackageDataForDelete.
                objSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                objSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objSetPackageData.ReportInfo.Address = m_MyAddress
                objSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

                objSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                objSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Same counter rule as the photo method: advance first, then copy, so the request
                ' ID and the m_HashTableFileID key agree.
                m_FileID += 1
                objSetPackageData.FileID = m_FileID

                request = CXmlSerializeUtility.GetSerializedXml(objSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'アドレスデータファイル作成、暗号化
                CMessageUtility.MakeTrackPackageDataForDelete(CType(m_OapVersion, DataModels.Version).Major.ToString, CType(m_OapVersion, DataModels.Version).Minor.ToString, Me.m_ProductName, tempFileName, _TrackInfoCollection, DeleteTrackMsg)

                ' Unlike the other package methods, the message table is stored before the request
                ' is sent. The entry for this file ID therefore exists even if m_Req.Request
                ' throws or the reply is a fault.
                Data.Add("DeleteTrackMsg", DeleteTrackMsg)
                m_HashTableFileID(m_FileID) = Data

                myLogger.XmlLog("DeleteTrackByPackage_In", request)
                'リクエストを発行する
                response = m_Req.Request("AppReqSetPackageData", noticeIndex, noticeReserve, request, tempFileName, useNotice)
                ' The reply is logged before any check, so a fault reply is still recorded in
                ' full.
                myLogger.XmlLog("DeleteTrackByPackage_Out", response)

                'アプリケーションレベルでのキャッシングを実施
                m_Response = response

                myLogger.log(tempFileName, "DeleteTrackByPackage_AttachmentFile", "")

                'サブメソッド「レスポンスチェック処理(ヘルパーメソッド)」を利用し
                'レスポンスのチェックを行う。
                'ヘルパーメソッドは共通メンバーに依存するため利用は必須ではないが利用は推奨
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'log 設定情報を変更しました。 機能：{0}
                    log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    ' Fault details go to m_Fault and GetOpenApiError, then the failure is logged
                    ' under "DeletePackageData" with the TrackSetting resource.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    'log 設定情報の変更に失敗しました。 機能：{0}
                    log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' executedCount is reset to 0 whenever the Try was entered, whether the result is
                ' success, fault or exception. Callers get no per-item count from this method.
                executedCount = 0
                'アドレスデータファイル削除
                If File.Exists(tempFileName) Then
                    File.Delete(tempFileName)
                End If
            End Try
        End Function
        ''' <summary>
        ''' ユーザー認証(Delete, SetPackageData)
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <param name="executedCount"></param>
        ''' <returns>[True]：成功<br/>[False]：失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean
            ' Unsupported user feature returns True before touching the collection or
            ' executedCount.
            If Not Me.isSupportUser Then
                Return True
            End If
            ' Nothing or an empty user collection is success, with no request and no file ID
            ' consumed.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            'メソッド内変数定義 
            Dim request As String
            Dim response As String
            Dim noticeIndex As Integer = 0
            Dim noticeReserve As Integer
            Dim useNotice As Boolean

            Dim objSetPackageData As New CAppReqSetPackageData
            ' Temporary attachment name for the user delete package; it is deleted in Finally.
            Dim tempFileName As String = getAttachFileName("tmppkgud0")

            Dim DeleteUserAuthSettingMsg As Hashtable
            DeleteUserAuthSettingMsg = New Hashtable
            Dim Data As Hashtable
            Data = New Hashtable


            'Note:使用前に毎回インスタンスが作成され初期化されるため作成時点での初期値はここで設定する。
            '     但し明示的な処理が必要ではない場合、作成時点の初期値は設定されているはずのため省略可。
            noticeReserve = 1000
            useNotice = True


            '作成したリクエストをメンバーオブジェクトに格納する。
            'メソッド内ローカル変数以外に値をセットする必要がある場合ここで行う 
            Try
                objSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                objSetPackageData.LockKey = m_LockKey

                ' UserAuth with Delete: the CSV built by MakeUserPackageDataForDelete lists the
                ' users to remove.
                objSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                objSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objSetPackageData.ReportInfo.Address = m_MyAddress
                objSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

                objSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                objSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Advance then copy, so the request's FileID is the key used for
                ' DeleteUserAuthSettingMsg below.
                m_FileID += 1
                objSetPackageData.FileID = m_FileID

                request = CXmlSerializeUtility.GetSerializedXml(objSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'アドレスデータファイル作成、暗号化
                CMessageUtility.MakeUserPackageDataForDelete(CType(m_OapVersion, DataModels.Version).Major.ToString, CType(m_OapVersion, DataModels.Version).Minor.ToString, Me.m_ProductName, tempFileName, _UserInfoCollection, DeleteUserAuthSettingMsg)
                ' Logging starts only after the attachment has been built, so a failure inside
                ' MakeUserPackageDataForDelete leaves no _In entry.
                myLogger.XmlLog("DeleteUserByPackage_In", request)
                'リクエストを発行する
                response = m_Req.Request("AppReqSetPackageData", noticeIndex, noticeReserve, request, tempFileName, useNotice)
                myLogger.XmlLog("DeleteUserByPackage_Out", response)

                'アプリケーションレベルでのキャッシングを実施
                m_Response = response

                ' Stored only after a reply arrives, through the indexer, so a repeated ID
                ' overwrites rather than throws.
                Data.Add("DeleteUserAuthSettingMsg", DeleteUserAuthSettingMsg)
                m_HashTableFileID(m_FileID) = Data

                myLogger.log(tempFileName, "DeleteUserByPackage_AttachmentFile", "")

                'サブメソッド「レスポンスチェック処理(ヘルパーメソッド)」を利用し
                'レスポンスのチェックを行う。
                'ヘルパーメソッドは共通メンバーに依存するため利用は必須ではないが利用は推奨
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'log 設定情報を変更しました。 機能：{0}
                    log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    ' On a fault, m_Fault is set and GetOpenApiError called before the UserSetting
                    ' failure is logged.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    'log 設定情報の変更に失敗しました。 機能：{0}
                    log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' As in the track delete, executedCount is forced to 0 on every path once the Try
                ' is entered.
                executedCount = 0
                'アドレスデータファイル削除
                If File.Exists(tempFileName) Then
                    File.Delete(tempFileName)
                End If
            End Try
        End Function
        ''' <summary>
        ''' ユーザー認証データ削除(SetPackageData)
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザー情報コレクション</param>
        ''' <returns>[True]：成功<br/>[False]：失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
            ' Both user support and auth-device support are needed; if either is missing the
            ' method returns True and sends nothing.
            If Not Me.isSupportUser Then
                Return True
            End If
            If Not Me.isSupportAuthDevice Then
                Return True
            End If
            ' Nothing or an empty collection is success before the auth data type is even read.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            ' The auth data type is read once, before the Try, and drives both RequestItem and the
            ' CSV contents below.
            Dim type As CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType
            'メソッド内変数定義 
            Dim request As String
            Dim response As String
            Dim noticeIndex As Integer = 0
            Dim noticeReserve As Integer
            Dim useNotice As Boolean

            Dim objSetPackageData As New CAppReqSetPackageData
            ' Temporary attachment name for the auth-data delete package.
            Dim tempFileName As String = getAttachFileName("tmppkgz0")

            Dim DeleteUserAuthDataMsg As Hashtable
            DeleteUserAuthDataMsg = New Hashtable
            Dim Data As Hashtable
            Data = New Hashtable

            'Note:使用前に毎回インスタンスが作成され初期化されるため作成時点での初期値はここで設定する。
            '     但し明示的な処理が必要ではない場合、作成時点の初期値は設定されているはずのため省略可。
            noticeReserve = 1000
            useNotice = True


            '作成したリクエストをメンバーオブジェクトに格納する。
            'メソッド内ローカル変数以外に値をセットする必要がある場合ここで行う 
            Try
                objSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                objSetPackageData.LockKey = m_LockKey

                ' Biometric maps to BiometricAuthData. None returns True inside the Try, so
                ' Finally still runs but no file ID is used and nothing is sent. Every other type
                ' falls through to CardAuthData.
                Select Case type
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        objSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        Return True
                    Case Else
                        objSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                objSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objSetPackageData.ReportInfo.Address = m_MyAddress
                objSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                objSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                objSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Advanced only after the type switch, so the None case does not consume an ID.
                m_FileID += 1
                objSetPackageData.FileID = m_FileID

                request = CXmlSerializeUtility.GetSerializedXml(objSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'アドレスデータファイル作成、暗号化

                Dim authDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                ' The CSV content depends on both type and authDeviceType, and
                ' DeleteUserAuthDataMsg is filled alongside it.
                CMessageUtility.MakeAuthDataPackageDataForDelete(CType(m_OapVersion, DataModels.Version).Major.ToString, CType(m_OapVersion, DataModels.Version).Minor.ToString, Me.m_ProductName, tempFileName, _UserInfoCollection, type, authDeviceType, DeleteUserAuthDataMsg)

                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", request)
                'リクエストを発行する
                response = m_Req.Request("AppReqSetPackageData", noticeIndex, noticeReserve, request, tempFileName, useNotice)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", response)

                'アプリケーションレベルでのキャッシングを実施
                m_Response = response

                ' Stored after the reply arrives, under the same file ID the request carries.
                Data.Add("DeleteUserAuthDataMsg", DeleteUserAuthDataMsg)
                m_HashTableFileID(m_FileID) = Data

                myLogger.log(tempFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                'サブメソッド「レスポンスチェック処理(ヘルパーメソッド)」を利用し
                'レスポンスのチェックを行う。
                'ヘルパーメソッドは共通メンバーに依存するため利用は必須ではないが利用は推奨
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'log 設定情報を変更しました。 機能：{0}
                    log("DeletePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' Fault details are kept in m_Fault and GetOpenApiError is called before the
                    ' UserAuthData failure log.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    'log 設定情報の変更に失敗しました。 機能：{0}
                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                'log 設定情報の変更に失敗しました。 機能：{0}
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                ' Unlike the other package methods, an exception here is also logged as a failed
                ' change before False is returned.
                Return False
            Finally
                'アドレスデータファイル削除
                If File.Exists(tempFileName) Then
                    File.Delete(tempFileName)
                End If
            End Try
        End Function
#Region " Box "
        ''' <summary>
        ''' Private BOX作成(SetPackageData)
        ''' </summary>
        ''' <param name="_UserBoxList">Userボックス情報コレクション</param>
        ''' <param name="_BoxNameToUserName">BOX名をユーザー名としてセットするかどうか</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            ' Unsupported box feature: True with the caller's box list left unmodified, since the
            ' renaming loop below is not reached.
            If Not isSupportBox() Then
                Return True
            End If
            ' Nothing or an empty list is success, with no renaming and no request.
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If
            'メソッド内変数定義 
            Dim request As String
            Dim response As String
            Dim noticeIndex As Integer = 0
            Dim noticeReserve As Integer
            Dim useNotice As Boolean

            Dim objSetPackageData As CAppReqSetPackageData
            Dim tempFileName As String

            Dim CreateUserBoxMsg As Hashtable
            Dim Data As Hashtable

            ' Overwrites each box's Name in the caller's list before anything is sent. The new
            ' names stay even if the request later fails.
            For Each boxInfo As Device.Box.CBoxInfo In _UserBoxList
                If _BoxNameToUserName Then
                    ' The name is derived by GetBoxNameToUserName from the creator's user name in
                    ' CreateInf.
                    boxInfo.Name = Me.GetBoxNameToUserName(boxInfo.CreateInf.UserName)
                Else
                    ' Without the user-name option, the box ID itself becomes the box name.
                    boxInfo.Name = boxInfo.BoxID
                End If
            Next

            'Note:使用前に毎回インスタンスが作成され初期化されるため作成時点での初期値はここで設定する。
            '     但し明示的な処理が必要ではない場合、作成時点の初期値は設定されているはずのため省略可。
            noticeReserve = 1000
            useNotice = True

            ' Request object, attachment name and tables are created only after renaming, so the
            ' CSV is built from the renamed boxes.
            objSetPackageData = New CAppReqSetPackageData
            tempFileName = getAttachFileName("tmppkgbd0")
            CreateUserBoxMsg = New Hashtable
            Data = New Hashtable

            '作成したリクエストをメンバーオブジェクトに格納する。
            'メソッド内ローカル変数以外に値をセットする必要がある場合ここで行う 
            Try
                objSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                objSetPackageData.LockKey = m_LockKey
                ' UserBox with Add creates the boxes listed in the attached CSV.
                objSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                objSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objSetPackageData.ReportInfo.Address = m_MyAddress
                objSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                objSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                objSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Advance then copy; the same number keys CreateUserBoxMsg in m_HashTableFileID.
                m_FileID += 1
                objSetPackageData.FileID = m_FileID

                request = CXmlSerializeUtility.GetSerializedXml(objSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'アドレスデータファイル作成、暗号化

                CMessageUtility.MakeUserBoxPackageData(CType(m_OapVersion, DataModels.Version).Major.ToString, CType(m_OapVersion, DataModels.Version).Minor.ToString, Me.m_ProductName, tempFileName, _UserBoxList, CreateUserBoxMsg)
                ' The request is logged after MakeUserBoxPackageData has written the attachment
                ' from the renamed list.
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", request)
                'リクエストを発行する
                response = m_Req.Request("AppReqSetPackageData", noticeIndex, noticeReserve, request, tempFileName, useNotice)
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", response)

                'アプリケーションレベルでのキャッシングを実施
                m_Response = response

                ' Kept after the reply so the device's later report can be matched to this box
                ' list by file ID.
                Data.Add("CreateUserBoxMsg", CreateUserBoxMsg)
                m_HashTableFileID(m_FileID) = Data

                myLogger.log(tempFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")

                'サブメソッド「レスポンスチェック処理(ヘルパーメソッド)」を利用し
                'レスポンスのチェックを行う。
                'ヘルパーメソッドは共通メンバーに依存するため利用は必須ではないが利用は推奨
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'log 設定情報を変更しました。 機能：{0}
                    log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    ' Fault details go to m_Fault and GetOpenApiError, then the UserBox failure is
                    ' logged and False returned.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    'log 設定情報の変更に失敗しました。 機能：{0}
                    log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions return False without logging; box names changed earlier are not
                ' restored.
                Return False
            Finally
                'アドレスデータファイル削除
                If File.Exists(tempFileName) Then
                    File.Delete(tempFileName)
                End If
            End Try

        End Function
#End Region

#End Region

#Region " 内部メソッド "

        ''' <summary>
        ''' [Get] FAX設定情報取得
        ''' </summary>
        ''' <returns>[True]：情報取得成功<br/>[False]：失敗</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean
            ' Devices flagged IsSparrow_1_2_SFP_Device skip the fax query and report success,
            ' leaving DeviceFaxSetting unchanged.
            If m_targetDevice.IsSparrow_1_2_SFP_Device Then
                Return True
            End If
            'メソッド内変数定義
            Dim result As Boolean
            ' result holds only the outcome of applying the fax reply; the ack check decides the
            ' rest.
            Dim request As String
            Dim response As String

            'リクエストオブジェクトをStringにシリアライズする
            request = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Note:使用前に毎回インスタンスが作成され初期化されるため作成時点での初期値はここで設定する。
            '     但し明示的な処理が必要ではない場合、作成時点の初期値は設定されているはずのため省略可。
            Dim noticeIndex As Integer = 0
            ' This read uses the four-argument Request overload: no attachment and no notice flag,
            ' with index and reserve both 0.
            Dim noticeReserve As Integer = 0

            Try
                'リクエストを発行する
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", request)
                ' The request is hand-built XML with m_AuthKey inserted by String.Format rather
                ' than serialized from an object.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", noticeIndex, noticeReserve, request)
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", response)

                'アプリケーションレベルでのキャッシングを実施
                m_Response = response

                '処理結果をメッセージオブジェクトにデシリアライズする(XMLからオブジェクトに変換)
                'サブメソッド「レスポンスチェック処理(ヘルパーメソッド)」を利用し
                'レスポンスのチェックを行う。
                'ヘルパーメソッドは共通メンバーに依存するため利用は必須ではないが利用は推奨
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' On ack, the reply is parsed into the target device's DeviceFaxSetting in
                    ' place, and a False from that step makes the method return False.
                    result = CMessageUtility.SetDeviceFaxSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting)
                    If Not result Then
                        Return False
                    End If
                Else
                    ' A fault reply fills m_Fault and triggers GetOpenApiError, and the device
                    ' data is left as it was.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception, including one while parsing the reply, returns False.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ログインパネル表示設定取得
        ''' </summary>
        ''' <returns>[True]：成功<br/>[False]：失敗</returns>
        ''' <remarks></remarks>
        Public Function GetPanelPatternSetting() As Boolean
            'メソッド内変数定義
            Dim request As String
            ' The response is also cached in m_Response below, like every request in this file.
            Dim response As String

            'リクエストオブジェクトをStringにシリアライズする
            request = String.Format("<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", m_AuthKey)

            'Note:使用前に毎回インスタンスが作成され初期化されるため作成時点での初期値はここで設定する。
            '     但し明示的な処理が必要ではない場合、作成時点の初期値は設定されているはずのため省略可。
            Dim noticeIndex As Integer = 0
            ' Same call shape as the fax read: index and reserve 0, no attachment.
            Dim noticeReserve As Integer = 0

            Try
                'リクエストを発行する
                myLogger.XmlLog("GetPanelPatternSetting_In", request)
                ' Request XML is hand-built with the auth key and carries no item selector.
                response = m_Req.Request("AppReqGetPanelPatternSetting", noticeIndex, noticeReserve, request)
                myLogger.XmlLog("GetPanelPatternSetting_Out", response)

                'アプリケーションレベルでのキャッシングを実施
                m_Response = response

                '処理結果をメッセージオブジェクトにデシリアライズする(XMLからオブジェクトに変換)
                'サブメソッド「レスポンスチェック処理(ヘルパーメソッド)」を利用し
                'レスポンスのチェックを行う。
                'ヘルパーメソッドは共通メンバーに依存するため利用は必須ではないが利用は推奨
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' On ack, the panel pattern reply is written into AuthCustomPatternSetting of
                    ' the target device. Success here rests on the ack alone, since no result is
                    ' read from this call.
                    CMessageUtility.SetPanelPatternSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
                Else
                    ' A fault fills m_Fault and calls GetOpenApiError, then False is returned with
                    ' the stored setting unchanged.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' PrintEasy認証設定情報が変更されているか否か
        ''' </summary>
        ''' <returns>[True]：変更されている<br/>[False]：変更されていない</returns>
        ''' <remarks>
        ''' </remarks>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean
            ' Returns True when the before and after PrintEasy settings differ under
            ' CPrintEasyAuthentication.Equals. m_BeforeDeviceData must hold a setting, because
            ' calling Equals on Nothing throws.
            Dim beforeSetting As Device.UserAuth.Parameter.CPrintEasyAuthentication
            Dim afterSetting As Device.UserAuth.Parameter.CPrintEasyAuthentication

            beforeSetting = m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            afterSetting = m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Return Not beforeSetting.Equals(afterSetting)
        End Function
        ''' <summary>
        ''' AuthDataSearch設定情報が変更されているか否か
        ''' </summary>
        ''' <returns>[True]：変更されている<br/>[False]：変更されていない</returns>
        ''' <remarks>
        ''' </remarks>
        Protected Function isModifiedAuthDataSearch() As Boolean

            ' Same comparison for AuthDataSearch: the before value's Equals decides, and the
            ' result is negated so True means changed.
            Dim beforeSetting As Device.UserAuth.Parameter.CAuthDataSearch
            Dim afterSetting As Device.UserAuth.Parameter.CAuthDataSearch

            beforeSetting = m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            afterSetting = m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch
            Return Not beforeSetting.Equals(afterSetting)
        End Function
        ''' <summary>
        ''' Androidパネル設定情報が変更されているか否か
        ''' </summary>
        ''' <returns>[True]：変更されている<br/>[False]：変更されていない</returns>
        ''' <remarks>
        ''' </remarks>
        Protected Function isModifiedAndroidPanel() As Boolean
            ' Compares the AndroidPanel network settings of the before and after device data
            ' through CAndroidPanel.Equals, with True meaning they differ.
            Dim beforeSetting As Device.AdminSetting.Network.CAndroidPanel
            Dim afterSetting As Device.AdminSetting.Network.CAndroidPanel
            beforeSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            afterSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            Return Not beforeSetting.Equals(afterSetting)
        End Function

#End Region

    End Class
End Namespace
