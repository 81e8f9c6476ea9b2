' Sends package requests that add or delete device data in bulk, reads two device settings, and
' checks whether some settings changed. Each package method returns True at once when the device
' lacks the feature or the input is empty. Otherwise it fills a CAppReqSetPackageData header and
' advances the shared m_FileID. CMessageUtility writes a CSV attachment to a temp file and fills a
' hashtable, which is stored in m_HashTableFileID under that file id. The header XML and
' attachment go through m_Req.Request, the reply is checked for an ack, and the temp file is
' deleted in Finally. The two getters send hand-built XML with the auth key and parse an acked
' reply into m_targetDevice; the isModified checks compare m_BeforeDeviceData with
' m_AfterDeviceData.
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "変数"


#End Region

#Region "パッケージByListメソッド"

        ''' <summary>
        ''' AbbrPhotoデータを書き込む
        ''' </summary>
        Public Function WriteAbbrPhotoDataByPackage() As Boolean

            ' A device without abbr support counts as success, not failure, so a caller running
            ' several steps in a row goes on to the next one.
            If Me.isSupportAbbr = False Then
                Return True
            End If
            ' Photo support is checked as well, so both flags must be true before anything is
            ' built or sent.
            If Me.isSupportPhotoData = False Then
                Return True
            End If

            Dim appReq As New CAppReqSetPackageData
            Dim executedCount As Integer = 0
            Dim totalExecuteCount As Integer
            ' prottleCount is passed to m_Req.Request as its third argument; the value 1000 is the
            ' same in every package method here.
            Dim prottleCount As Integer = 1000
            Dim startCount As Integer = 0
            Dim ctr As Integer = 0
            Dim isAutoRetry As Boolean = True
            ' The "tmppkgap0" prefix names this method's temp attachment; the Finally block
            ' deletes it on every exit path.
            Dim filePath As String = MyClass.getAttachFileName("tmppkgap0")

            Dim targetXML As String
            Dim tmpHashTable As New Hashtable
            Dim tmpHashTableUnitFile As New Hashtable

            Try
                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = Me.m_LockKey
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo
                ' Reporting is switched on and the request carries this client's address and
                ' current callback port, taken from m_MyAddress and m_CurrentCallbackPort.
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is a counter shared by all package methods and is raised before each
                ' request. For example, if it was 4, this request carries FileID 5 and the
                ' hashtable below is stored under key 5, so the two can be matched.
                Me.m_FileID = Me.m_FileID + 1
                appReq.FileID = Me.m_FileID

                ' Only the header is serialized to XML here; the data rows go into the CSV
                ' attachment written next.
                targetXML = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)


                ' Writes the CSV attachment at filePath from the device's abbr collection, stamped
                ' with the major and minor version and the product name, and fills tmpHashTable
                ' with the messages for this package.
                Call CMessageUtility.MakeAbbrPhotoPackageData(m_OapVersion.Major.ToString(),
                                                              m_OapVersion.Minor.ToString(),
                                                              Me.m_ProductName,
                                                              filePath,
                                                              Me.m_targetDevice.DeviceData.Address.AbbrCollection,
                                                              tmpHashTable)

                ' When the builder produced no entries, nothing is sent and True is returned.
                ' m_FileID has already been raised, so that id is skipped and no m_HashTableFileID
                ' entry is made for it; Finally still removes any file that was written.
                If tmpHashTable Is Nothing OrElse tmpHashTable.Count = 0 Then Return True

                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", targetXML)

                ' executedCount, which is still 0 here, goes in as the second argument, with
                ' auto-retry on and filePath as the attachment.
                Dim res As String = m_Req.Request("AppReqSetPackageData", executedCount, prottleCount, targetXML, filePath, CBool(isAutoRetry))

                myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", res)

                ' The raw reply is kept in m_Response, whether or not it is an ack.
                m_Response = res

                ' The messages are wrapped under the key "SetPhotoDataMsg" inside a new per-file
                ' table, so this Add cannot hit a duplicate key.
                tmpHashTableUnitFile.Add("SetPhotoDataMsg", tmpHashTable)

                ' The indexer is used rather than Add, so a reused file id replaces its old entry
                ' instead of throwing.
                Me.m_HashTableFileID(Me.m_FileID) = tmpHashTableUnitFile

                Me.myLogger.log(filePath, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

                ' On a non-ack the fault is parsed into m_Fault and GetOpenApiError is called
                ' before the failure is logged and False is returned.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    MyClass.log("SetPackageData", True, GetMessageResource("Photo"))
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    MyClass.log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception from building, sending or parsing becomes False, with no log
                ' entry; m_Fault keeps whatever value it had before.
                Return False
            Finally
                ' Finally runs after every Return, including the early Return True for an empty
                ' hashtable, so the temp file never outlives the call.
                If File.Exists(filePath) = True Then
                    File.Delete(filePath)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Trackデータを削除する.
        ''' </summary>
        ''' <param name="_TrackInfoCollection">削除するTrack情報(Trackインデックス)</param>
        ''' <param name="executedCount">成功した件数</param>
        ''' <param name="dProgressValue">進捗値(未使用)</param>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As Device.UserAuth.CTrackInfoCollection,
            ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' Without track support the deletion counts as done.
            If Me.isSupportTrack = False Then
                Return True
            End If

            ' A null or empty collection returns before m_FileID is touched, so no file id is used
            ' up, unlike the photo method's empty-result path.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim appReq As New CAppReqSetPackageData
            Dim res As String
            Dim target As String
            Dim totalExecuteCount As Integer
            Dim prottleCount As Integer = 1000
            Dim startCount As Integer = 0
            Dim ctr As Integer = 0
            Dim bDone As Boolean = True
            Dim isAutoRetry As Boolean = True
            ' The "tmppkgtd0" prefix keeps this attachment apart from the other package methods'
            ' temp files.
            Dim filePath As String = MyClass.getAttachFileName("tmppkgtd0")

            Dim tmpHashTable As New Hashtable
            Dim tmpHashTableUnitFile As New Hashtable

            Try

                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = Me.m_LockKey
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' Delete tells the device to remove the tracks listed in the attachment rather
                ' than add them.
                appReq.Operation = CAppReqSetPackageData.OperationEnum.[Delete]
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.[Off]

                ' A new file id is taken from the shared counter, as in the other package methods.
                Me.m_FileID = Me.m_FileID + 1
                appReq.FileID = Me.m_FileID

                target = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Builds the delete CSV from the given track collection and fills tmpHashTable
                ' with the matching messages.
                Call CMessageUtility.MakeTrackPackageDataForDelete(m_OapVersion.Major.ToString(),
                                                                       m_OapVersion.Minor.ToString(),
                                                                       Me.m_ProductName,
                                                                       filePath,
                                                                       _TrackInfoCollection,
                                                                       tmpHashTable)


                ' This method registers its file id entry before the request is sent, so the entry
                ' stays in m_HashTableFileID even if Request throws; the other package methods
                ' register after the send.
                tmpHashTableUnitFile.Add("DeleteTrackMsg", tmpHashTable)
                Me.m_HashTableFileID(Me.m_FileID) = tmpHashTableUnitFile


                myLogger.XmlLog("DeleteTrackByPackage_In", target)

                ' startCount, which is 0, is passed where the photo method passes executedCount;
                ' both hold 0 at this point.
                res = m_Req.Request("AppReqSetPackageData", startCount, prottleCount, target, filePath, CBool(isAutoRetry))

                myLogger.XmlLog("DeleteTrackByPackage_Out", res)

                m_Response = res


                Me.myLogger.log(filePath, "DeleteTrackByPackage_AttachmentFile", "")

                ' The log entry uses "DeletePackageData" with the TrackSetting resource, on both
                ' the success and the failure branch.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    MyClass.log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    MyClass.log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally

                ' executedCount is set in Finally, so the ByRef argument is assigned on every exit
                ' path, including exceptions.
                executedCount = ctr

                If File.Exists(filePath) = True Then
                    File.Delete(filePath)
                End If
            End Try

        End Function

        ''' <summary>
        ''' ユーザー情報を削除する
        ''' </summary>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection,
                                            ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' Without user support the deletion counts as successful.
            If Me.isSupportUser = False Then
                Return True
            End If

            ' A null or empty collection returns True before a file id is used up or a file is
            ' created.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim appReq As New CAppReqSetPackageData
            Dim res As String
            Dim target As String
            Dim totalExecuteCount As Integer
            Dim prottleCount As Integer = 1000
            Dim startCount As Integer = 0
            Dim ctr As Integer = 0
            Dim bDone As Boolean = True
            Dim isAutoRetry As Boolean = True
            ' The "tmppkgud0" prefix names the temp attachment for user deletion.
            Dim filePath As String = MyClass.getAttachFileName("tmppkgud0")

            Dim tmpHashTable As New Hashtable
            Dim tmpHashTableUnitFile As New Hashtable

            Try

                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = Me.m_LockKey
                ' UserAuth paired with Delete makes this a removal of user entries.
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReq.Operation = CAppReqSetPackageData.OperationEnum.[Delete]
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.[Off]

                Me.m_FileID = Me.m_FileID + 1
                appReq.FileID = Me.m_FileID

                target = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the delete CSV for the given users and fills tmpHashTable with the
                ' messages.
                Call CMessageUtility.MakeUserPackageDataForDelete(m_OapVersion.Major.ToString(),
                                                       m_OapVersion.Minor.ToString(),
                                                       Me.m_ProductName,
                                                       filePath,
                                                       _UserInfoCollection,
                                                       tmpHashTable)

                myLogger.XmlLog("DeleteUserByPackage_In", target)

                res = m_Req.Request("AppReqSetPackageData", startCount, prottleCount, target, filePath, CBool(isAutoRetry))

                myLogger.XmlLog("DeleteUserByPackage_Out", res)

                m_Response = res

                ' The messages are stored under "DeleteUserAuthSettingMsg" after the send, so a
                ' Request exception leaves no entry for this file id.
                tmpHashTableUnitFile.Add("DeleteUserAuthSettingMsg", tmpHashTable)

                Me.m_HashTableFileID(Me.m_FileID) = tmpHashTableUnitFile

                Me.myLogger.log(filePath, "DeleteUserByPackage_AttachmentFile", "")

                ' The same ack check is used: a non-ack fills m_Fault, calls GetOpenApiError, logs
                ' the failure with the UserSetting resource and returns False.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    MyClass.log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    MyClass.log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally

                ' The ByRef count is assigned in Finally, so the caller gets a value even when an
                ' exception occurs.
                executedCount = ctr


                ' Deletes the temp attachment whether the request succeeded, failed or threw.
                If File.Exists(filePath) = True Then
                    File.Delete(filePath)
                End If
            End Try

        End Function

        ''' <summary>
        ''' ユーザー認証データを削除する
        ''' </summary>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

            ' Both user support and auth-device support are needed; if either is missing the call
            ' counts as done.
            If Me.isSupportUser = False Then
                Return True
            End If
            If Me.isSupportAuthDevice = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim appReq As New CAppReqSetPackageData
            Dim res As String
            Dim target As String
            Dim totalExecuteCount As Integer
            Dim prottleCount As Integer = 1000
            Dim startCount As Integer = 0
            Dim ctr As Integer = 0
            Dim bDone As Boolean = True
            Dim isAutoRetry As Boolean = True
            ' GetAuthDataType is called outside the Try, so an exception from it reaches the
            ' caller instead of turning into False.
            Dim authDataType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' The "tmppkgz0" prefix names the temp attachment for auth-data deletion.
            Dim filePath As String = MyClass.getAttachFileName("tmppkgz0")

            Dim tmpHashTable As New Hashtable
            Dim tmpHashTableUnitFile As New Hashtable

            Try

                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = Me.m_LockKey

                ' The request item depends on the auth data type. Biometric maps to
                ' BiometricAuthData, None returns True before a file id is taken, and every other
                ' value maps to CardAuthData.
                Select Case authDataType
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        Return True
                    Case Else 'IDCard or IDCardOnly or default
                        appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReq.Operation = CAppReqSetPackageData.OperationEnum.[Delete]
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.[Off]

                ' The counter is raised only after the Select, so the None case leaves m_FileID as
                ' it was.
                m_FileID = Me.m_FileID + 1
                appReq.FileID = m_FileID

                target = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' authDataType is passed to the builder as well, so the CSV is built for the same
                ' kind of data as the chosen request item.
                Call CMessageUtility.MakeAuthDataPackageDataForDelete(m_OapVersion.Major.ToString(),
                                                                       m_OapVersion.Minor.ToString(),
                                                                       Me.m_ProductName,
                                                                       filePath,
                                                                       _UserInfoCollection,
                                                                       authDataType,
                                                                       tmpHashTable)

                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", target)

                res = m_Req.Request("AppReqSetPackageData", startCount, prottleCount, target, filePath, CBool(isAutoRetry))

                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", res)

                m_Response = res

                ' The messages go under "DeleteUserAuthDataMsg" in a new per-file table, stored
                ' under the current file id.
                tmpHashTableUnitFile.Add("DeleteUserAuthDataMsg", tmpHashTable)

                Me.m_HashTableFileID(Me.m_FileID) = tmpHashTableUnitFile

                Me.myLogger.log(filePath, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    MyClass.log("DeletePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    MyClass.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' This is the only package method here that logs a failure when an exception
                ' occurs, not only on a non-ack.
                MyClass.log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                If File.Exists(filePath) = True Then
                    File.Delete(filePath)
                End If
            End Try

        End Function

        ''' <summary>
        ''' UserBoxを作成する
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As Device.Box.CUserBoxList,
                                                      ByVal _BoxNameToUserName As Boolean) As Boolean

            ' Without box support creating boxes counts as success.
            If Me.isSupportBox = False Then
                Return True
            End If
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If

            ' Box names are rewritten in place on the caller's list before any request is built,
            ' so the new names stay even if the send later fails. Each name is either derived from
            ' the creator's user name by GetBoxNameToUserName or copied from BoxID.
            For Each userBox As Device.Box.CBoxInfo In _UserBoxList
                If _BoxNameToUserName = True Then
                    userBox.Name = GetBoxNameToUserName(userBox.CreateInf.UserName)
                Else
                    userBox.Name = userBox.BoxID
                End If
            Next


            Dim appReq As New CAppReqSetPackageData
            Dim res As String
            Dim target As String
            Dim totalExecuteCount As Integer
            Dim prottleCount As Integer = 1000
            Dim startCount As Integer = 0
            Dim ctr As Integer = 0
            Dim bDone As Boolean = True
            Dim isAutoRetry As Boolean = True
            ' The "tmppkgbd0" prefix names the temp attachment for box creation.
            Dim filePath As String = MyClass.getAttachFileName("tmppkgbd0")

            Dim tmpHashTable As New Hashtable
            Dim tmpHashTableUnitFile As New Hashtable

            Try

                appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                appReq.LockKey = Me.m_LockKey
                ' UserBox paired with Add creates the boxes listed in the attachment.
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                appReq.ReportInfo.Address = Me.m_MyAddress
                appReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.[Off]

                Me.m_FileID = Me.m_FileID + 1
                appReq.FileID = Me.m_FileID

                target = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Builds the CSV from the renamed box list, so the names set above are the ones
                ' sent.
                Call CMessageUtility.MakeUserBoxPackageData(m_OapVersion.Major.ToString(),
                                                            m_OapVersion.Minor.ToString(),
                                                            Me.m_ProductName,
                                                            filePath,
                                                            _UserBoxList,
                                                            tmpHashTable)

                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", target)

                res = m_Req.Request("AppReqSetPackageData", startCount, prottleCount, target, filePath, CBool(isAutoRetry))

                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", res)

                m_Response = res

                ' The messages are stored under "CreateUserBoxMsg" after the send, under the file
                ' id carried by the request.
                tmpHashTableUnitFile.Add("CreateUserBoxMsg", tmpHashTable)
                Me.m_HashTableFileID(Me.m_FileID) = tmpHashTableUnitFile

                Me.myLogger.log(filePath, "CreateUserPrivateBoxByPackage_AttachmentFile", "")

                ' Success and failure are logged as "SetPackageData" with the UserBox resource; a
                ' non-ack also fills m_Fault.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    MyClass.log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    MyClass.log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally
                If File.Exists(filePath) = True Then
                    File.Delete(filePath)
                End If
            End Try

        End Function

#Region "FaxSetting"

        ''' <summary>
        ''' FAX設定情報を取得する
        ''' </summary>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean

            Dim targetXML As String
            ' The request XML is built by string formatting rather than serialization; it asks
            ' only for the Fax item and carries just the auth key.
            targetXML = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)

            Dim executedCount As Integer = 0
            Dim totalExecuteCount As Integer = 0

            Try

                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", targetXML)

                ' This uses the four-argument Request form with no attachment; both counters go in
                ' as 0.
                Dim res As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", executedCount, totalExecuteCount, targetXML)

                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", res)

                Me.m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' On an ack the reply is parsed into DeviceDataB02's DeviceFaxSetting; if
                    ' parsing fails, False is returned and m_Fault is left unchanged.
                    If CMessageUtility.SetDeviceFaxSetting(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions become False without logging, and m_Response may already hold the
                ' reply at that point.
                Return False
            End Try

        End Function

#End Region

#Region "PanelPattern"

        ''' <summary>
        ''' パネルパターン設定情報を取得する
        ''' </summary>
        Public Function GetPanelPatternSetting() As Boolean

            ' The request is built by hand from the auth key alone, with no request item.
            Dim targetXML As String = _
                    String.Format("<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", Me.m_AuthKey)

            Dim executedCount As Integer = 0
            Dim totalExecuteCount As Integer = 0


            Try

                myLogger.XmlLog("GetPanelPatternSetting_In", targetXML)

                ' It is sent without an attachment, like the fax getter.
                Dim res As String = Me.m_Req.Request("AppReqGetPanelPatternSetting", executedCount, totalExecuteCount, targetXML)

                myLogger.XmlLog("GetPanelPatternSetting_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' On an ack the reply is parsed into AuthCustomPatternSetting and the method
                    ' returns True; the parse result is not checked, unlike the fax getter.
                    CMessageUtility.SetPanelPatternSetting(res, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions from the request or parsing become False, with no fault recorded.
                Return False
            End Try

        End Function

#End Region

#End Region

#Region "判定メソッド"
        ''' <summary>PrintEasyAuthenticationの値が変更されているか確認します</summary>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean
            ' The before and after values are compared with the Equals of the setting type, so
            ' what counts as changed depends on that type's override; a missing before value
            ' raises a NullReferenceException.
            Dim beforeValue As Device.UserAuth.Parameter.CPrintEasyAuthentication = Me.m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Dim afterValue As Device.UserAuth.Parameter.CPrintEasyAuthentication = Me.m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication

            Return Not beforeValue.Equals(afterValue)
        End Function
        ''' <summary>AuthDataSearchの値が変更されているか確認します</summary>
        Protected Function isModifiedAuthDataSearch() As Boolean
            Dim beforeValue As Device.UserAuth.Parameter.CAuthDataSearch = Me.m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            ' The same rule applies here: change means not Equal, as judged by CAuthDataSearch's
            ' Equals.
            Dim Aftereaue As Device.UserAuth.Parameter.CAuthDataSearch = Me.m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch

            Return Not beforeValue.Equals(Aftereaue)
        End Function
        ''' <summary>AndroidPanelの値が変更されているか確認します</summary>
        Protected Function isModifiedAndroidPanel() As Boolean
            ' The AndroidPanel setting is read from NetworkSetting on both snapshots; changed
            ' means the two values are not Equal.
            Dim beforeValue As Device.AdminSetting.Network.CAndroidPanel = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            Dim afterValue As Device.AdminSetting.Network.CAndroidPanel = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            Return Not beforeValue.Equals(afterValue)
        End Function
#End Region

    End Class

End Namespace
