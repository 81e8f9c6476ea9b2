' Sends user authentication data, S/MIME settings and track settings to a target device, deletes
' users from it, and reads its track list, by building request XML and passing it to
' m_Req.Request. Each reply is checked with CMessageUtility.IsAck. The three package writers
' serialize a CAppReqSetPackageData header and have CMessageUtility write a CSV attachment to a
' temporary file. They send both, record the package parameters under a newly incremented m_FileID
' in m_HashTableFileID, and delete the attachment in Finally. The per-item methods walk a
' collection, raise NowExcutingStatus with an "n/total" progress string and stop at the first
' non-ACK reply. Every method stores the last reply in m_Response, and an unsupported feature or
' an empty input returns True without any request.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports System.IO

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region

#Region "SetDeviceMethod_V4.1Device"

        ''' <summary>
        ''' Uploads the authentication data of every user in the collection as one CSV package. The
        ''' device's first authentication data type picks card or biometric data. True comes back
        ''' when user support or authentication-device support is absent, when the collection is
        ''' null or empty, or when the type is Multiple, so True alone does not show that anything
        ''' was sent. False means a non-ACK reply or an exception.
        ''' </summary>
        Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            If isSupportUser() = False Then
                Return True
            End If
            If isSupportAuthDevice() = False Then
                Return True
            End If

            ' Null is tested on its own line before Count, so a missing collection returns True
            ' instead of throwing.
            If _UserInfoCollection Is Nothing Then Return True
            If _UserInfoCollection.Count = 0 Then Return True

            Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum
            ' Both data types go to MakeAuthDataPackageData, but only this first one chooses the
            ' request item below.
            authDataType = Me.GetAuthDataType

            Dim authDataType2 As CAuthDeviceSetting.AuthDataTypeEnum
            authDataType2 = Me.GetAuthDataType2

            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000
            ' NowStatus, timeout and undefinedWait are passed unchanged to m_Req.Request. The
            ' other methods here pass the same values, apart from undefinedWait, which only the
            ' package writers send.
            Dim undefinedWait As Boolean = True



            Dim objReqSetPackageData As New CAppReqSetPackageData
            Const InFile As String = "tmppkgz0"
            ' The attachment path is built from a fixed prefix. Each package kind uses its own
            ' prefix ("tmppkgz0" here, "tmppkgsa0" and "tmppkgsp0" below).
            Dim attachFileName As String = getAttachFileName(InFile)
            ' MakeAuthDataPackageData fills parmarray, which is then wrapped under a message key
            ' in objHtableFileID and stored per file ID.
            Dim parmarray As New Hashtable
            Dim objHtableFileID As New Hashtable

            ' Everything that can create the attachment sits inside this Try, so the Finally
            ' deletion runs after an ACK, a fault, an exception or the Multiple early return.
            Try
                objReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                objReqSetPackageData.LockKey = m_LockKey

                ' Biometric maps to BiometricAuthData. Multiple returns True before m_FileID is
                ' incremented or any attachment is written. Every other value, including card
                ' types, maps to CardAuthData.
                Select Case authDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        objReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        Return True
                    Case Else
                        objReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                ' Reporting is switched on with m_MyAddress and m_CurrentCallbackPort as its
                ' destination. The package is sent as an Add in CSV format with StartFlag Off.
                objReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objReqSetPackageData.ReportInfo.Address = m_MyAddress
                objReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                objReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                objReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter is incremented before use, so each package request carries a
                ' new ID. For example, if m_FileID was 4, this request carries 5 and its
                ' parameters are stored under key 5. All three package writers advance the same
                ' counter.
                m_FileID += 1
                objReqSetPackageData.FileID = m_FileID

                ' Only the header is serialized here; the CSV content travels separately as the
                ' attachment file.
                retTemp = CXmlSerializeUtility.GetSerializedXml(objReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                Dim _BiometricAuthDeviceType As String
                ' This value is read on every call, even for card data. A missing object anywhere
                ' along this chain throws, which lands in the Catch and returns False.
                _BiometricAuthDeviceType = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

                ' Writes the CSV attachment to attachFileName and fills parmarray with the
                ' parameters used to build it.
                CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, attachFileName, _UserInfoCollection, authDataType, authDataType2, _BiometricAuthDeviceType, parmarray)

                myLogger.XmlLog("WriteUserAuthDataByPackage_In", retTemp)

                ' The header XML and the attachment file go out in one request.
                retString = m_Req.Request("AppReqSetPackageData", NowStatus, timeout, retTemp, attachFileName, undefinedWait)

                myLogger.XmlLog("WriteUserAuthDataByPackage_Out", retString)

                m_Response = retString

                ' The attachment file name is handed to the logger before the Finally block
                ' removes the file.
                myLogger.log(attachFileName, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' The parameters are stored before the ACK check, so a rejected package still
                ' leaves an entry. The indexer assignment on the next statement replaces an
                ' existing entry with the same ID instead of throwing as Add would.
                objHtableFileID.Add("SetUserAuthDataMsg", parmarray)
                m_HashTableFileID(m_FileID) = objHtableFileID

                'ログ出力
                If CMessageUtility.IsAck(retString, m_MessageNamespace) = True Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' m_Fault is set from the reply before GetOpenApiError is called. The failure
                    ' is logged before False is returned.
                    m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                'Request失敗
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' The temporary attachment is removed in every outcome so repeated calls with the
                ' same prefix do not find an old file.
                If File.Exists(attachFileName) = True Then
                    File.Delete(attachFileName)
                End If
            End Try

        End Function

#End Region

#Region "SmimeSetting"

        ''' <summary>
        ''' Uploads S/MIME settings for abbreviated address entries as one CSV package. The device's
        ''' AbbrCollection is passed along with the list. True comes back when abbreviated entries
        ''' are unsupported or the list is null or empty. False means a non-ACK reply or an
        ''' exception, and an exception here returns False without a log call.
        ''' </summary>
        Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If

            If SMimeList Is Nothing Then Return True
            If SMimeList.Count = 0 Then Return True

            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000
            Dim undefinedWait As Boolean = True

            Dim objReqSetPackageData As New CAppReqSetPackageData
            Const InFile As String = "tmppkgsa0"
            Dim attachFileName As String = getAttachFileName(InFile)
            Dim parmarray As New Hashtable
            Dim objHtableFileID As New Hashtable

            Try
                objReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey

                ' With bActiveJobChk set, no lock key is sent and the device is asked to check for
                ' active jobs. Otherwise the held m_LockKey is sent and ActiveJobCheck is False.
                If bActiveJobChk = True Then
                    objReqSetPackageData.LockKey = Nothing
                    objReqSetPackageData.ActiveJobCheck = True
                Else
                    objReqSetPackageData.LockKey = m_LockKey
                    objReqSetPackageData.ActiveJobCheck = False
                End If

                ' The request item and the S/MIME package builder are what separate this method
                ' from the program key variant below.
                objReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                objReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objReqSetPackageData.ReportInfo.Address = m_MyAddress
                objReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                objReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                objReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Advances the same file ID counter used by the other package writers. For
                ' example, calling this right after an authentication package with ID 5 gives ID
                ' 6.
                m_FileID += 1
                objReqSetPackageData.FileID = m_FileID

                retTemp = CXmlSerializeUtility.GetSerializedXml(objReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The device's abbreviation collection is passed alongside the list;
                ' MakeAbbrSmimePackageData decides how the two are combined in the CSV.
                CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, attachFileName, SMimeList, m_targetDevice.DeviceData.Address.AbbrCollection, parmarray)

                myLogger.XmlLog("WriteAbbrSmimeByPackage_In", retTemp)

                retString = m_Req.Request("AppReqSetPackageData", NowStatus, timeout, retTemp, attachFileName, undefinedWait)

                myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", retString)

                m_Response = retString

                ' The key "SetSMimeMsg" is also used by the program key writer, so only the file
                ' ID separates their stored entries.
                objHtableFileID.Add("SetSMimeMsg", parmarray)
                m_HashTableFileID(m_FileID) = objHtableFileID

                myLogger.log(attachFileName, "WriteAbbrSmimeByPackage_AttachmentFile", "")

                'ログ出力
                If CMessageUtility.IsAck(retString, m_MessageNamespace) = True Then
                    log("SetPackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                'Request失敗
                Return False
            Finally
                ' The attachment is deleted whether the request succeeded, was rejected or threw.
                If File.Exists(attachFileName) = True Then
                    File.Delete(attachFileName)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Same flow as WriteAbbrSmimeByPackage, but for program keys. It is gated by
        ''' isSupportProgramKey, sends the ProgramSmime request item, uses the "tmppkgsp0" prefix
        ''' and passes the device's ProgramKeyCollection to the package builder.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            If SMimeList Is Nothing Then Return True
            If SMimeList.Count = 0 Then Return True

            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000
            Dim undefinedWait As Boolean = True

            Dim objReqSetPackageData As New CAppReqSetPackageData
            Const InFile As String = "tmppkgsp0"
            Dim attachFileName As String = getAttachFileName(InFile)
            Dim parmarray As New Hashtable
            Dim objHtableFileID As New Hashtable

            Try
                objReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey

                ' The same lock choice as the abbreviated variant: either no lock key with an
                ' active-job check, or m_LockKey without one.
                If bActiveJobChk = True Then
                    objReqSetPackageData.LockKey = Nothing
                    objReqSetPackageData.ActiveJobCheck = True
                Else
                    objReqSetPackageData.LockKey = m_LockKey
                    objReqSetPackageData.ActiveJobCheck = False
                End If

                objReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                objReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objReqSetPackageData.ReportInfo.Address = m_MyAddress
                objReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                objReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                objReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                objReqSetPackageData.FileID = m_FileID

                retTemp = CXmlSerializeUtility.GetSerializedXml(objReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The program key collection from the target device's address data is handed to
                ' the builder together with the S/MIME list.
                CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, attachFileName, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, parmarray)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", retTemp)

                retString = m_Req.Request("AppReqSetPackageData", NowStatus, timeout, retTemp, attachFileName, undefinedWait)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", retString)

                m_Response = retString

                ' Stored under "SetSMimeMsg" at the new file ID, the same key the abbreviated
                ' variant uses.
                objHtableFileID.Add("SetSMimeMsg", parmarray)
                m_HashTableFileID(m_FileID) = objHtableFileID

                myLogger.log(attachFileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                'ログ出力
                If CMessageUtility.IsAck(retString, m_MessageNamespace) = True Then
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                'Request失敗
                Return False
            Finally
                ' Cleanup runs on every path, including exceptions.
                If File.Exists(attachFileName) = True Then
                    File.Delete(attachFileName)
                End If
            End Try

        End Function

#End Region

#Region "User"
        '2020年4月30日　SDK制約対応　Start
        '''--------------------------------------------------------------------
        ''' <summary>
        ''' 指定したUserを削除する
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザー情報</param>
        ''' <returns><c>true</c> if 実行成功</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------
        Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' Deletes users one request at a time, with no attachment. There is no
            ' authentication-device check here, unlike the package upload.
            If isSupportUser() = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing Then Return True
            If _UserInfoCollection.Count = 0 Then Return True

            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000
            Dim _UserInfo As CUserInfo
            Dim cnt As Integer = 0
            ' Progress text is the resource message plus "index/total". With 3 users, the second
            ' pass raises the message followed by "2/3".
            Dim status_str As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            Dim status_all_str As String = "/" & CType(_UserInfoCollection.Count, String)

            Try
                For nIndex As Integer = 0 To _UserInfoCollection.Count - 1
                    _UserInfo = _UserInfoCollection.Item(nIndex)
                    RaiseEvent NowExcutingStatus(status_str & CType(nIndex + 1, String) & status_all_str)
                    ' When AllItem is set, the request omits AuthNo and asks the device to delete
                    ' all items. Otherwise AuthNo names the single user. Both forms copy
                    ' BoxOperation from the user's setting.
                    If _UserInfo.AuthUserSetting.AllItem = True Then
                        retTemp = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, _UserInfo.AuthUserSetting.BoxOperation)
                    Else
                        retTemp = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo><BoxOperation>{3}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, _UserInfo.AuthUserSetting.AuthNo, _UserInfo.AuthUserSetting.BoxOperation)
                    End If

                    myLogger.XmlLog("DeleteUserAuthSetting_In", retTemp)

                    ' Each user gets its own synchronous request. The loop moves on only after
                    ' this reply is examined.
                    retString = m_Req.Request("AppReqDeleteUserAuthSetting", NowStatus, timeout, retTemp)

                    myLogger.XmlLog("DeleteUserAuthSetting_Out", retString)

                    m_Response = retString

                    ' The first non-ACK reply ends the loop. Users before it stay deleted and
                    ' users after it are never attempted, so False can follow partial success.
                    If CMessageUtility.IsAck(retString, m_MessageNamespace) = True Then
                        cnt += 1
                        log("DeleteUser", True, _UserInfo.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                        Me.GetOpenApiError()
                        log("DeleteUser", False, _UserInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                Next
                ' Reached only when every user in the collection was acknowledged.
                Return True
            Catch ex As Exception
                '処理中断
                Return False
            End Try
        End Function


        '''--------------------------------------------------------------------
        ''' <summary>
        ''' 全ユーザー削除
        ''' </summary>
        ''' <returns><c>true</c> if 実行成功</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        '''--------------------------------------------------------------------
        Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean
            ' Deletes all users with a single AllItem request. IsBoxDelete only chooses the
            ' BoxOperation value: "Delete" when set, "Public" by default.
            If (isSupportUser() = False) Then
                Return True
            End If

            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000

            Try
                If IsBoxDelete = True Then
                    retTemp = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete")
                Else
                    retTemp = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public")
                End If

                myLogger.XmlLog("DeleteUserAll_In", retTemp)

                ' The call returns the raw reply XML, which is kept in m_Response for callers to
                ' inspect.
                retString = m_Req.Request("AppReqDeleteUserAuthSetting", NowStatus, timeout, retTemp)

                myLogger.XmlLog("DeleteUserAll_Out", retString)

                m_Response = retString

                ' An ACK is logged as success. Any other reply has its fault parsed and
                ' GetOpenApiError called before the failure is logged.
                If CMessageUtility.IsAck(retString, m_MessageNamespace) = True Then
                    log("DeleteUserAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("DeleteUserAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                '処理中断
                Return False
            End Try
        End Function


        '''--------------------------------------------------------------------
        ''' <summary>
        ''' 追加：00020 AR080568
        ''' ユーザー情報リスト(カードID)を取得します。
        ''' </summary>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   2019年2月5日　Add
        ''' </history>
        '''--------------------------------------------------------------------
        Public Function GetTrackSetting() As Boolean
            ' Reads the private track list in pages of 100 and adds each page to the target
            ' device's TrackCollection through SetTrackList.
            If isSupportTrack() = False Then
                Return True
            End If

            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000

            'がんばれ！！ 2019年2月12日　Mod　Mod
            '100件ずつ取得
            Dim GetCount As Integer = 100
            Dim StartCount As Integer

            Try
                ' Offsets are 1-based: pass 1 starts at 1, pass 2 at 101, pass 10 at 901. At most
                ' ten requests are made, covering offsets 1 to 1000, and records beyond that are
                ' not requested.
                For nLoop As Integer = 1 To 10
                    StartCount = ((nLoop - 1) * GetCount) + 1

                    'TrackType 0:All 1:Private 2:Public  →【Private】固定
                    retTemp = String.Format("<AppReqGetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></TrackListCondition></AppReqGetTrackSetting>", m_AuthKey, StartCount, GetCount)

                    myLogger.XmlLog("GetTrackSetting_In", retTemp)

                    retString = m_Req.Request("AppReqGetTrackSetting", NowStatus, timeout, retTemp)

                    myLogger.XmlLog("GetTrackSetting_Out", retString)

                    m_Response = retString

                    If CMessageUtility.IsAck(retString, m_MessageNamespace) = True Then
                        ' A page with fewer than GetCount records ends the paging. For 250 tracks
                        ' the pages return 100, 100 and 50, so the loop stops after the third
                        ' request. For exactly 200, a third request returning 0 ends it.
                        If CMessageUtility.SetTrackList(retString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection) < GetCount Then
                            Exit For
                        End If
                    Else
                        ' Unlike the write methods, a non-ACK reply here returns False without a
                        ' log call.
                        m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                Next

                ' True after a short page or after all ten pages were read.
                Return True
            Catch ex As Exception
                '処理中断
                Return False
            End Try
        End Function


        '''--------------------------------------------------------------------
        ''' <summary>
        ''' トラック情報を設定します。
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報コレクション</param>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   2019年2月5日　Add
        ''' </history>
        '''--------------------------------------------------------------------
        Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' Sends only entries whose EditFlag is Modified, each as its own request with Auto
            ' false and OverWrite true, so the track is written at its existing ID. Progress uses
            ' the collection index, so skipped entries leave gaps. For example, with 5 entries
            ' where only the 2nd and 4th are modified, it raises "2/5" and "4/5".
            If isSupportTrack() = False Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing Then Return True
            If _TrackInfoCollection.Count = 0 Then Return True

            'PaaPasswordTypeの場合Passwordも設定するため
            Dim PasswordOnly As Boolean = isTrackTypePasswordOnly()

            ' PasswordOnly, taken before the loop, decides whether log entries name a track by
            ' TrackID or by TrackName.
            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000

            'がんばれ！！ 2019年2月15日　Add
            'UPDATE用
            Dim Auto As Boolean = False                 '自動COUNT_UP(false)
            Dim OverWrite As Boolean = True             '上書き(True)

            Dim _TrackInfo As CTrackInfo
            Dim _TrackSettingXml As String
            Dim cnt As Integer = 0
            Dim status_str As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
            Dim status_all_str As String = "/" & CType(_TrackInfoCollection.Count, String)

            Try
                For nIndex As Integer = 0 To _TrackInfoCollection.Count - 1
                    _TrackInfo = _TrackInfoCollection.Item(nIndex)

                    '対象は「更新」のみ
                    If _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        RaiseEvent NowExcutingStatus(status_str & CType(nIndex + 1, String) & status_all_str)
                        ' GetTrackSettingMessage produces the inner XML inserted after LockKey in
                        ' the request below.
                        _TrackSettingXml = CMessageUtility.GetTrackSettingMessage(_TrackInfo.TrackSetting, m_MessageNamespace)

                        ' Boolean.ToString yields "True"/"False", so both flags are lowercased to
                        ' "true"/"false" before insertion.
                        retTemp = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, m_LockKey, _TrackSettingXml)
                        myLogger.XmlLog("WriteTrackSettingForUpdate_In", retTemp)

                        retString = m_Req.Request("AppReqSetTrackSetting", NowStatus, timeout, retTemp)

                        myLogger.XmlLog("WriteTrackSettingForUpdate_Out", retString)

                        m_Response = retString
                        If (CMessageUtility.IsAck(retString, m_MessageNamespace) = True) Then
                            cnt += 1
                            If PasswordOnly = True Then
                                log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            'ACK以外
                            Dim detail As String
                            'Request失敗の場合
                            Try
                                ' Fault parsing has its own Try so that an unparsable reply still
                                ' reaches the log and the False return. In that case m_Fault keeps
                                ' whatever it held from an earlier call.
                                m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If m_Fault Is Nothing = False Then
                                detail = m_Fault.detail.Result.ErrorDetails
                            End If

                            If PasswordOnly = True Then
                                log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
                            End If
                            ' The first rejected update ends the method. Modified entries after it
                            ' are not sent, and those before it remain written.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                '処理中断
                Return False
            End Try

        End Function

        '''--------------------------------------------------------------------
        ''' <summary>
        ''' トラック情報を設定します。
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報コレクション</param>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   2019年2月5日　Add
        ''' </history>
        '''--------------------------------------------------------------------
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' Registers every entry regardless of EditFlag. An entry without a usable TrackID is
            ' sent with Auto true and OverWrite false. An entry with an ID is sent with Auto false
            ' and OverWrite true, so it overwrites the track at that ID.
            If isSupportTrack() = False Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing Then Return True
            If _TrackInfoCollection.Count = 0 Then Return True

            'PaaPasswordTypeの場合Passwordも設定するため
            Dim PasswordOnly As Boolean = isTrackTypePasswordOnly()

            Dim retTemp As String
            Dim retString As String
            Dim NowStatus As Integer = 0
            Dim timeout As Integer = 1000

            'がんばれ！！ 2019年2月12日　Add
            'TRACK_ID(key)
            Dim Auto As Boolean = False                 '自動COUNT_UP(false)
            Dim OverWrite As Boolean = True
            Dim intCount As Integer = 0
            Dim _TrackInfo As CTrackInfo
            Dim _TrackSettingXml As String

            Try
                For nIndex As Integer = 0 To _TrackInfoCollection.Count - 1
                    'がんばれ！！ 2019年2月12日　Mod
                    _TrackInfo = _TrackInfoCollection.Item(nIndex)

                    ' The Nothing test comes first and OrElse short-circuits, so Equals is never
                    ' called on a null TrackID. Both "0" and an empty string count as "no ID".
                    If _TrackInfo.TrackSetting.TrackID Is Nothing = True OrElse _
                       _TrackInfo.TrackSetting.TrackID.Equals("0") = True OrElse _
                       _TrackInfo.TrackSetting.TrackID.Equals("") = True Then
                        Auto = True
                        OverWrite = False
                        ' The caller's TrackSetting object is changed in place, so after this call
                        ' such entries carry TrackID "1" rather than their original empty value.
                        _TrackInfo.TrackSetting.TrackID = "1"
                    Else
                        ' Both flags are reassigned on every pass, so one entry's choice never
                        ' carries over to the next.
                        Auto = False
                        OverWrite = True                 '上書き有
                    End If

                    _TrackSettingXml = CMessageUtility.GetTrackSettingMessage(_TrackInfo.TrackSetting, m_MessageNamespace)

                    ' The request layout matches the update method; only the Auto and OverWrite
                    ' values differ per entry.
                    retTemp = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, m_LockKey, _TrackSettingXml)
                    myLogger.XmlLog("RegistTrackSetting_In", retTemp)

                    retString = m_Req.Request("AppReqSetTrackSetting", NowStatus, timeout, retTemp)

                    myLogger.XmlLog("RegistTrackSetting_Out", retString)

                    m_Response = retString
                    ' Each ACK is logged under the track's ID or name, following PasswordOnly. The
                    ' first non-ACK reply logs a failure and returns False, leaving later entries
                    ' unsent.
                    If CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                        intCount += 1
                        If PasswordOnly = True Then
                            log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        'ACK以外
                        Dim detail As String
                        'Request失敗の場合
                        Try
                            ' A reply that cannot be parsed as a fault is swallowed here, so the
                            ' failure is still logged for the track before False is returned.
                            m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        If m_Fault Is Nothing = False Then
                            detail = m_Fault.detail.Result.ErrorDetails
                        End If

                        If PasswordOnly = True Then
                            log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
                        End If
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                '処理中断
                log("RegistTrackSetting", False, "Exception")
                ' An exception is logged with "Exception" in place of a track identifier before
                ' returning False, which the update method does not do.
                Return False
            End Try

        End Function
        '2020年4月30日　SDK制約対応　End
#End Region

    End Class
End Namespace
