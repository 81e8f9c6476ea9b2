' Builds and sends device package requests and reads two device settings over the OpenAPI request
' channel, and detects whether certain settings changed between two snapshots of the device data.
' Each package method follows the same order: check device support and input, fill a
' CAppReqSetPackageData header, take the next value of the shared m_FileID counter, serialize the
' header, have a CMessageUtility builder write a CSV attachment and fill a table of the items
' included, send both through m_Req.Request, and check the reply for an Ack. The items sent are
' kept in m_HashTableFileID under the file ID, the raw reply in m_Response, and any fault in
' m_Fault. Every package method deletes its temporary attachment in a Finally block. The two read
' methods format a fixed request string with the auth key and, on Ack, parse the reply into the
' target device's data.
Option Strict On

Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataConvertV65
Imports DRADEVIO.bt.psa.v4.PluginInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV65.AdditionalFunction
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports ICSharpCode.SharpZipLib.Zip
Imports DRADEVIO.OpenAPISDK.SchemaV64_5.SchemaV64_5
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV65.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "PS-A対応"
#End Region

#Region "一括設定・削除（モック）"

#Region "WriteAbbrPhotoDataByPackage"
    ''' <summary>
    ''' Sends an Add package of photo data for the target device's abbreviated address collection.
    ''' It returns True without sending when abbr or photo data is not supported or when nothing was
    ''' produced, and False on a non-Ack reply or any exception.
    ''' </summary>
    Public Function WriteAbbrPhotoDataByPackage() As Boolean

      ' A True return here means the step was skipped, not that it ran; the return value does not
      ' tell the two apart.
      If Not isSupportAbbr() Then
        '2018.02.21 対応バージョン外ではabbrデータを作成せず正常処理 
        Return True
      End If

      If Not isSupportPhotoData() Then
        Return True
      End If

      Dim executedCount As Integer = 0
      Dim AppStart As Integer
      Dim AppEnd As Integer
      Const appdistance As Integer = 1000
      AppStart = 0
      AppEnd = 0
      Dim status As Boolean = True
      Dim appReq As CAppReqSetPackageData = New CAppReqSetPackageData
      ' Each package method uses its own prefix for the temporary attachment. The Finally block
      ' deletes this path on every exit from the Try, including the early return taken when no
      ' data was produced.
      Dim strAttachFileName As String = getAttachFileName("tmppkgap0")
      Dim htFileData As New Hashtable()
      Dim htHashFileID As New Hashtable()
      Try
        ' The header carries the session auth key and lock key. Report info is switched on and set
        ' to this client's address and current callback port, so the device has somewhere to
        ' report back to.
        appReq.OperatorInfo.AuthKey = Me.m_AuthKey
        appReq.LockKey = m_LockKey
        appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo
        appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
        appReq.ReportInfo.Address = Me.m_MyAddress
        appReq.ReportInfo.PortNo = m_CurrentCallbackPort
        appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
        appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
        ' Every package method in this file fills the header the same way, except for RequestItem
        ' and Operation. It always uses CSV format with StartFlag Off.
        appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

        ' m_FileID is shared across all package methods and is incremented before each request, so
        ' each package gets a new ID. For example, if the counter was 4, this package goes out as
        ' 5 and its items are stored under key 5. The counter has already advanced if the method
        ' then returns because no data was produced.
        Me.m_FileID += 1
        appReq.FileID = m_FileID

        Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
        ' The builder writes the CSV attachment to strAttachFileName and puts the items it wrote
        ' into htFileData. The OAP version's major and minor parts are passed as strings along
        ' with the product name.
        CMessageUtility.MakeAbbrPhotoPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, strAttachFileName, m_targetDevice.DeviceData.Address.AbbrCollection, htFileData)

        ' When the builder leaves htFileData Nothing or empty, no request is sent and the step
        ' counts as success.
        If htFileData Is Nothing OrElse htFileData.Count = 0 Then
          Return True
        End If

        myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", AppReqSetPackageData)
        ' The request sends the serialized header together with the attachment file. The third
        ' argument is the constant 1000, not AppEnd.
        Dim AppResponse As String = m_Req.Request("AppReqSetPackageData", AppStart, appdistance, AppReqSetPackageData, strAttachFileName, status)
        myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", AppResponse)
        ' The raw reply is kept in m_Response whether or not it is an Ack, so it can be inspected
        ' after the method returns.
        Me.m_Response = AppResponse
        ' The items sent are wrapped in a table under a message key, and that table is stored in
        ' m_HashTableFileID at the current file ID, replacing any earlier entry with that ID. Here
        ' this happens after the request, whatever the reply.
        htHashFileID.Add("SetPhotoDataMsg", htFileData)
        m_HashTableFileID(m_FileID) = htHashFileID
        myLogger.log(strAttachFileName, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

        ' Only an Ack counts as success. Any other reply has its fault parsed into m_Fault, and
        ' GetOpenApiError runs before False is returned.
        If CMessageUtility.IsAck(AppResponse, Me.m_MessageNamespace) Then
          log("SetPackageData", True, GetMessageResource("Photo"))
          ' 今後、1つの機能のFROM/TO SDをパッケージにしていく場合は、
          ' executedCount をそのパッケージに含まれるすべてのSETTING数加算しなくてはならないのに注意
        Else
          '失敗系
          Me.m_Fault = CMessageUtility.GetFault(AppResponse, m_MessageNamespace)
          GetOpenApiError()
          log("SetPackageData", False, GetMessageResource("Photo"))
          Return False
        End If
        Return True
      Catch ex As Exception
        ' Any exception is swallowed here, including ones from serialization or from building the
        ' attachment. It returns False without setting m_Fault or writing a failure log.
        Return False
      Finally
        '添付ファイル削除
        If File.Exists(strAttachFileName) Then
          ' Because this sits in Finally, deletion runs after both returns and exceptions, so no
          ' temporary attachment is left on disk.
          File.Delete(strAttachFileName)
        End If
      End Try
    End Function
#End Region

#Region "DeleteTrackByPackage"
        ''' <summary>
        ''' Sends a Delete package for the given track entries. It returns True without sending when
        ''' tracks are not supported. executedCount is set to 0 whenever the Try block is entered,
        ''' and the early returns before it leave executedCount untouched.
        ''' </summary>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, _
            Optional ByVal dProgressValue As Double = 0.0) As Boolean

            If Not isSupportTrack() Then
                Return True
            End If

            ' A Nothing or empty collection is treated as success, and no file ID is used.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim AppStart As Integer
            Dim AppEnd As Integer
            Const appdistance As Integer = 1000
            AppStart = 0
            AppEnd = 0

            Dim status As Boolean = True

            Dim appReq As CAppReqSetPackageData = New CAppReqSetPackageData
            Dim strAttachFileName As String = getAttachFileName("tmppkgtd0")

            Dim htFileData As New Hashtable()        '実行対象データを格納するHashtable
            Dim htHashFileID As New Hashtable()        '返す

            Try
                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = m_LockKey
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort
                ' Operation Delete combined with RequestItem Track tells the device to remove the
                ' listed tracks.
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID += 1
                appReq.FileID = m_FileID

                Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' The builder writes the CSV of tracks to delete into the attachment and records
                ' the included entries in htFileData.
                CMessageUtility.MakeTrackPackageDataForDelete( _
                        m_OapVersion.Major.ToString(), _
                        m_OapVersion.Minor.ToString(), _
                        m_ProductName, _
                        strAttachFileName, _
                        _TrackInfoCollection, htFileData)
                ' Unlike the other package methods here, this one registers the items under the
                ' file ID before the request is sent, under the key "DeleteTrackMsg". The entry
                ' therefore exists even if the request throws or is not acknowledged.
                htHashFileID.Add("DeleteTrackMsg", htFileData)
                m_HashTableFileID(m_FileID) = htHashFileID

                myLogger.XmlLog("DeleteTrackByPackage_In", AppReqSetPackageData)
                Dim AppResponse As String = m_Req.Request("AppReqSetPackageData", AppStart, appdistance, AppReqSetPackageData, strAttachFileName, status)
                myLogger.XmlLog("DeleteTrackByPackage_Out", AppResponse)
                Me.m_Response = AppResponse
                myLogger.log(strAttachFileName, "DeleteTrackByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(AppResponse, Me.m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                    ' 今後、1つの機能のFROM/TO SDをパッケージにしていく場合は、
                    ' executedCount をそのパッケージに含まれるすべてのSETTING数加算しなくてはならないのに注意
                Else
                    '失敗系
                    Me.m_Fault = CMessageUtility.GetFault(AppResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The reset is in Finally, so a caller gets executedCount 0 on Ack, on a non-Ack
                ' reply and on an exception alike.
                executedCount = 0
                '添付ファイル削除
                If File.Exists(strAttachFileName) Then
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region

#Region "DeleteUserByPackage(PS-Aのｺｰﾄﾞをそのまま流用。コードは未動作検証中)"
        ''' <summary>
        ''' Sends a Delete package for the given users, with RequestItem UserAuth. It follows the
        ''' same support check, empty-input success, file ID step and attachment cleanup as the
        ''' track deletion.
        ''' </summary>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, _
                Optional ByVal dProgressValue As Double = 0.0) As Boolean
            '実施条件

            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim AppStart As Integer
            Dim AppEnd As Integer
            Const appdistance As Integer = 1000
            AppStart = 0
            AppEnd = 0

            Dim status As Boolean = True

            Dim appReq As CAppReqSetPackageData = New CAppReqSetPackageData
            Dim strAttachFileName As String = getAttachFileName("tmppkgud0")

            Dim htFileData As New Hashtable()        '実行対象データを格納するHashtable
            Dim htHashFileID As New Hashtable()        '返す

            Try
                ' STEP1-1 OperatorInfo
                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = m_LockKey

                ' STEP1-2 RequestItem
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth

                ' STEP1-3 ReportInfo
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort

                ' STEP1-4 Operation
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete

                ' STEP1-5 FileFormat
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                ' STEP1-6 StartFlag
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID += 1
                appReq.FileID = m_FileID

                Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The builder turns the user collection into the CSV attachment and fills
                ' htFileData with the users it wrote.
                CMessageUtility.MakeUserPackageDataForDelete( _
                        m_OapVersion.Major.ToString(), _
                        m_OapVersion.Minor.ToString(), _
                        m_ProductName, _
                        strAttachFileName, _
                        _UserInfoCollection, htFileData)

                myLogger.XmlLog("DeleteUserByPackage_In", AppReqSetPackageData)
                Dim AppResponse As String = m_Req.Request("AppReqSetPackageData", AppStart, appdistance, AppReqSetPackageData, strAttachFileName, status)
                myLogger.XmlLog("DeleteUserByPackage_Out", AppResponse)
                Me.m_Response = AppResponse
                ' The users are registered after the request returns, under the key
                ' "DeleteUserAuthSettingMsg" at the current file ID.
                htHashFileID.Add("DeleteUserAuthSettingMsg", htFileData)
                m_HashTableFileID(m_FileID) = htHashFileID
                myLogger.log(strAttachFileName, "DeleteUserByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(AppResponse, Me.m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserSetting"))
                    ' 今後、1つの機能のFROM/TO SDをパッケージにしていく場合は、
                    ' executedCount をそのパッケージに含まれるすべてのSETTING数加算しなくてはならないのに注意
                Else
                    '失敗系
                    Me.m_Fault = CMessageUtility.GetFault(AppResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False

                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' As in the track deletion, executedCount is reset to 0 on every exit from the
                ' Try.
                executedCount = 0
                '添付ファイル削除
                If File.Exists(strAttachFileName) Then
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region

#Region "DeleteUserAuthDataByPackage"

        ''' <summary>
        ''' DeleteUserAuthDataByPackage
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' Both the user check and the auth device check must pass. If either fails, the
            ' package is not built and True is returned.
            If Not isSupportUser() Then
                Return True
                '対応外バージョンであればパッケージ自体を作成せず、trueを返却して正常処理とする。
            End If

            If Not isSupportAuthDevice() Then
                Return True
                '対応外バージョンであればパッケージ自体を作成せず、trueを返却して正常処理とする。
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            ' The authentication data type is read once. It both selects the RequestItem and is
            ' passed to the attachment builder, so the header and the CSV agree on the kind of
            ' data being deleted.
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType

            Dim AppStart As Integer
            Dim AppEnd As Integer
            Const appdistance As Integer = 1000
            AppStart = 0
            AppEnd = 0

            Dim status As Boolean = True

            Dim appReq As CAppReqSetPackageData = New CAppReqSetPackageData
            Dim strAttachFileName As String = getAttachFileName("tmppkgz0")

            Dim htFileData As New Hashtable()        '実行対象データを格納するHashtable
            Dim htHashFileID As New Hashtable()        '返す

            Try
                ' STEP1-1 OperatorInfo
                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = m_LockKey

                ' STEP1-2 RequestItem
                Select Case AuthDataType
                    ' Biometric maps to BiometricAuthData, and every value other than Biometric or
                    ' Felica maps to CardAuthData. Felica returns True before m_FileID is
                    ' incremented, so no ID is used and no request is sent. Finally still runs,
                    ' but it deletes only a file that exists.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        Return True
                    Case Else
                        appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                ' STEP1-3 ReportInfo
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort

                ' STEP1-4 Operation
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete

                ' STEP1-5 FileFormat
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                ' STEP1-6 StartFlag
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID += 1
                appReq.FileID = m_FileID

                Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Unlike the other builders, this one also receives the data type, so it can lay
                ' out the CSV for biometric or card data.
                CMessageUtility.MakeAuthDataPackageDataForDelete( _
                        m_OapVersion.Major.ToString(), _
                        m_OapVersion.Minor.ToString(), _
                        m_ProductName, _
                        strAttachFileName, _
                        _UserInfoCollection, _
                        AuthDataType, _
                        htFileData)

                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", AppReqSetPackageData)
                Dim AppResponse As String = m_Req.Request("AppReqSetPackageData", AppStart, appdistance, AppReqSetPackageData, strAttachFileName, status)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", AppResponse)
                Me.m_Response = AppResponse
                ' The users whose auth data was sent are registered after the request under
                ' "DeleteUserAuthDataMsg".
                htHashFileID.Add("DeleteUserAuthDataMsg", htFileData)
                m_HashTableFileID(m_FileID) = htHashFileID
                myLogger.log(strAttachFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(AppResponse, Me.m_MessageNamespace) Then
                    log("DeltePackageData", True, GetMessageResource("UserAuthData"))
                    ' 今後、1つの機能のFROM/TO SDをパッケージにしていく場合は、
                    ' executedCount をそのパッケージに含まれるすべてのSETTING数加算しなくてはならないのに注意
                Else
                    '失敗系
                    Me.m_Fault = CMessageUtility.GetFault(AppResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False

                End If
                Return True
            Catch ex As Exception
                ' Unlike the other package methods, this exception path writes a failure log entry
                ' before returning False. m_Fault is still not set.
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                '添付ファイル削除
                If File.Exists(strAttachFileName) Then
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function

#End Region

#End Region

#Region "update（モック）"

#Region "CreateUserPrivateBoxByPackage"

        ''' <summary>
        ''' Sends an Add package that creates user boxes. The box names on the passed CBoxInfo
        ''' objects are rewritten in place before anything is sent, so the caller's list keeps the
        ''' new names even if the request later fails.
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

            If Not isSupportBox() Then
                Return True
            End If

            'boxinfoのbox名を暫定設定（パッケージ作成処理のため）
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                ' The renaming below needs a non-empty list, and an empty or Nothing list is
                ' treated as success.
                Return True
            End If

            ' Each box is named either by GetBoxNameToUserName from its creator's user name, or by
            ' its own ID. For example, with the flag False, a box whose BoxID is "12" is sent with
            ' Name "12".
            For Each UserBox As CBoxInfo In _UserBoxList
                If _BoxNameToUserName Then
                    UserBox.Name = GetBoxNameToUserName(UserBox.CreateInf.UserName)
                Else
                    UserBox.Name = UserBox.BoxID
                End If
            Next

            Dim AppStart As Integer
            Dim AppEnd As Integer
            Const appdistance As Integer = 1000
            AppStart = 0
            AppEnd = 0

            Dim status As Boolean = True

            Dim appReq As CAppReqSetPackageData = New CAppReqSetPackageData
            Dim strAttachFileName As String = getAttachFileName("tmppkgbd0")

            Dim htFileData As New Hashtable()        '実行対象データを格納するHashtable
            Dim htHashFileID As New Hashtable()        '返す

            Try
                ' STEP1-1 OperatorInfo
                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = m_LockKey

                ' STEP1-2 RequestItem
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox

                ' STEP1-3 ReportInfo
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort

                ' STEP1-4 Operation
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add

                ' STEP1-5 FileFormat
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                ' STEP1-6 StartFlag
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID += 1
                appReq.FileID = m_FileID

                Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The builder writes the renamed boxes to the CSV attachment and fills htFileData
                ' with the boxes it included.
                CMessageUtility.MakeUserBoxPackageData( _
                        m_OapVersion.Major.ToString(), _
                        m_OapVersion.Minor.ToString(), _
                        m_ProductName, _
                        strAttachFileName, _
                        _UserBoxList, htFileData)

                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", AppReqSetPackageData)
                Dim AppResponse As String = m_Req.Request("AppReqSetPackageData", AppStart, appdistance, AppReqSetPackageData, strAttachFileName, status)
                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", AppResponse)
                Me.m_Response = AppResponse
                ' The boxes are registered after the request under "CreateUserBoxMsg" at the
                ' current file ID.
                htHashFileID.Add("CreateUserBoxMsg", htFileData)
                m_HashTableFileID(m_FileID) = htHashFileID
                myLogger.log(strAttachFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(AppResponse, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserBox"))
                    ' 今後、1つの機能のFROM/TO SDをパッケージにしていく場合は、
                    ' executedCount をそのパッケージに含まれるすべてのSETTING数加算しなくてはならないのに注意
                Else
                    '失敗系
                    Me.m_Fault = CMessageUtility.GetFault(AppResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False

                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                '添付ファイル削除
                If File.Exists(strAttachFileName) Then
                    File.Delete(strAttachFileName)
                End If
            End Try
        End Function
#End Region

#End Region

#Region "追加（モック）"

#Region "GetDeviceInfoDetail_FaxSetting"
        ''' <summary>
        ''' Reads the device's fax settings into the target device data. The request is a fixed XML
        ''' template with RequestItem Fax and the auth key filled in. It sends no lock key, no
        ''' report info and no attachment, and does not use m_FileID.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean

            Dim strRequest As String = _
                String.Format( _
                    "<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                    m_AuthKey _
                )
            Dim AppStart As Integer
            Dim AppEnd As Integer

            AppStart = 0
            AppEnd = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", strRequest)
                ' This call uses the four-argument Request form, with AppStart and AppEnd both 0.
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", AppStart, AppEnd, strRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", strResponse)
                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' On Ack, the reply is parsed into the fax setting under the network settings
                    ' of DeviceDataB02. If parsing reports failure, False is returned without
                    ' m_Fault being set.
                    If Not CMessageUtility.SetDeviceFaxSetting(strResponse, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) Then
                        Return False
                    End If
                Else
                    '失敗の場合は処理を終了し、エラー情報をFaultレスポンスから取得する
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    ' On a non-Ack reply, the fault is kept in m_Fault and GetOpenApiError runs,
                    ' matching the package methods.
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#End Region


#Region "機能追加対応(パネルパターン設定)"

#Region "GetPanelPatternSetting"
        ''' <summary>
        ''' Reads the panel pattern setting in the same way as the fax read. The request is a
        ''' template filled with only the auth key, sent through the four-argument Request form.
        ''' </summary>
        Public Function GetPanelPatternSetting() As Boolean
            Dim strRequest As String = String.Format( _
                "<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", Me.m_AuthKey)

            Dim AppStart As Integer
            Dim AppEnd As Integer

            AppStart = 0
            AppEnd = 0
            Try
                '正常系
                myLogger.XmlLog("GetPanelPatternSetting_In", strRequest)
                Dim strResponse As String = m_Req.Request("AppReqGetPanelPatternSetting", AppStart, AppEnd, strRequest)
                myLogger.XmlLog("GetPanelPatternSetting_Out", strResponse)
                m_Response = strResponse

                ' On Ack, the reply is parsed into AuthCustomPatternSetting under DeviceDataB02's
                ' authentication data. On any other reply, the fault goes to m_Fault and False is
                ' returned.
                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    '正常の場合、続けて取得処理を行う
                    CMessageUtility.SetPanelPatternSetting(strResponse, Me.m_MessageNamespace, _
                        m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
                Else
                    '処理失敗の場合、Faultレスポンスを解析する
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region
#End Region

#Region "変更検知処理"
        'PrintEasy認証
        Protected Function isModifiedPrintEasyAuthentication() As Boolean

            ' Reports True when the PrintEasy authentication section differs between the before
            ' and after device data. m_BeforeDeviceData must be populated down to this section,
            ' because calling Equals on Nothing throws. The result depends on how the class
            ' defines Equals: with only Object.Equals, two separate instances always count as
            ' changed.
            Dim oldOb As CPrintEasyAuthentication
            Dim newOb As CPrintEasyAuthentication

            oldOb = m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            newOb = m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication

            Return Not oldOb.Equals(newOb)

        End Function

        'AuthDataSearch
        Protected Function isModifiedAuthDataSearch() As Boolean

            ' Same comparison for the auth data search section. True means the after snapshot
            ' differs, and the before section must not be Nothing.
            Dim oldOb As CAuthDataSearch
            Dim newOb As CAuthDataSearch

            oldOb = m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            newOb = m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch

            Return Not oldOb.Equals(newOb)

        End Function

        'AndroidPanel関連
        Protected Function isModifiedAndroidPanel() As Boolean

            ' Same comparison for the Android panel section under the network admin settings, with
            ' the same reliance on the class's Equals and on the before section being populated.
            Dim oldOb As CAndroidPanel
            Dim newOb As CAndroidPanel

            oldOb = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            newOb = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            Return Not oldOb.Equals(newOb)

        End Function
#End Region

    End Class
End Namespace
