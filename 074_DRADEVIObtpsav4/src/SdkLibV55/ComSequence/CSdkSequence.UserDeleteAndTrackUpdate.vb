' Sends configuration requests to the target device: S/MIME data for the Abbr and ProgramKey
' registries as an attached CSV package, deletion of user authentication entries one by one or all
' at once, paged reading of account track entries, and creation or update of track entries one
' request per entry. Every method first checks a support flag and returns True without contacting
' the device when the feature is unsupported or, where a list is passed, the list is Nothing or
' empty. Each request is built from the shared m_AuthKey (plus m_LockKey for writes and deletes),
' sent through m_Req, logged before and after, and its raw reply kept in m_Response. A reply that
' is not an Ack is parsed into m_Fault and handed to GetOpenApiError before False is returned, so
' callers read the error from that shared state.
Option Strict Off
Option Explicit On

Imports System.IO
Imports WELTAREL_CARD.CWeltaRelCardServiceTokenObject
Imports KM.JavaLikeAES
Imports WELTAREL_CARD
Imports System.Threading
Imports System.Net.HttpWebRequest
Imports WELTAREL_CARD.CommonUtil
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading.Thread
Imports CardPluginLibrary
Imports DRADEVIO.OpenAPISDK.BaseLayer.Exceptions
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger

Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "メンバー宣言"

#End Region

#Region "内部処理メソッド"

    ''' <summary>
    ''' Abbrレジストリ情報を書き込む(AppReqSetPackageData)
    ''' </summary>
    ''' <param name="SMimeList">Abbrレジストリ情報</param>
    ''' <returns>処理結果(true=成功、false=失敗)</returns>
    ''' <history>
    ''' </history>
    Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList) As Boolean
        ' An unsupported feature counts as success: True is returned without building a package or
        ' contacting the device.
        If Not isSupportAbbr() Then
            Return True
        End If

        ' An empty or missing list also returns True before m_FileID is incremented, so no file ID
        ' is used up and no empty package is sent.
        If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
            Return True
        End If

        Dim WriteCount As Integer = 0
        Dim Timeout As Integer = 1000
        Dim WriteSuccessAddNo As Integer = 0
        Dim WriteFailAddNo As Integer = 0

        Dim EndFlag As Boolean = True
        Dim req As New Utility.Message.CAppReqSetPackageData

        ' Temporary path for the CSV package; the Finally block removes it on every exit from the
        ' Try, including exceptions.
        Dim PkgFileName As String = getAttachFileName("tmppkgsa0")
        ' AddUnitList is filled by the package builder; it is then wrapped under the key
        ' "SetSMimeMsg" and registered against this request's file ID.
        Dim AddUnitList As New Hashtable
        Dim MainAddUnitList As New Hashtable


        Try
            'ヘッダ情報設定
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            req.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
            ' Reporting is switched on, naming this client's address and current callback port as
            ' the report destination.
            req.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
            req.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is incremented before use, so consecutive package requests carry distinct
            ' IDs; the same value keys m_HashTableFileID below.
            m_FileID += 1
            req.FileID = m_FileID

            'シリアライズ
            Dim msg As String = Utility.CXmlSerializeUtility.GetSerializedXml(req, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            'パッケージファイル作成
            Utility.CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, PkgFileName, SMimeList, m_targetDevice.DeviceData.Address.AbbrCollection, AddUnitList)

            myLogger.XmlLog("WriteAbbrSmimeByPackage_In", msg)
            ' The serialized header is sent as the message and the package file at PkgFileName
            ' goes with it in the same call.
            Dim response As String = m_Req.Request("AppReqSetPackageData", WriteCount, Timeout, msg, PkgFileName, EndFlag)
            myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", response)
            m_Response = response

            'アドレス情報書き込み
            MainAddUnitList.Add("SetSMimeMsg", AddUnitList)
            ' Registered before the Ack check, so the entries stay recorded under the file ID even
            ' when the device rejects the request; the indexer replaces any entry already held for
            ' that ID, and an exception earlier in the Try leaves nothing registered.
            m_HashTableFileID(m_FileID) = MainAddUnitList
            myLogger.log(PkgFileName, "WriteAbbrSmimeByPackage_AttachmentFile", "")

            If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                Me.log("SetPackageData", True, GetMessageResource("AbbrSmime"))
            Else
                m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Me.log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception becomes False without touching m_Fault, so m_Fault keeps whatever value
            ' it held before this call.
            Return False
        Finally
            ' The existence check is needed because an exception before or during package building
            ' can leave no file to delete.
            If IO.File.Exists(PkgFileName) Then
                IO.File.Delete(PkgFileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Programkeyレジストリ情報を書き込む(AppReqSetPackageData)
    ''' </summary>
    ''' <param name="SMimeList">Programkeyレジストリ情報</param>
    ''' <returns>処理結果(true=成功、false=失敗)</returns>
    ''' <history>
    ''' </history>
    Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList) As Boolean
        ' Same flow as WriteAbbrSmimeByPackage; only the support check, file prefix, request item,
        ' package builder and source collection differ.
        If Not isSupportProgramKey() Then
            Return True
        End If

        If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
            Return True
        End If

        Dim WriteCount As Integer = 0
        Dim Timeout As Integer = 1000
        Dim WriteSuccessAddNo As Integer = 0
        Dim WriteFailAddNo As Integer = 0

        Dim EndFlag As Boolean = True
        Dim req As New Utility.Message.CAppReqSetPackageData

        Dim PkgFileName As String = getAttachFileName("tmppkgsp0")
        Dim AddUnitList As New Hashtable
        Dim MainAddUnitList As New Hashtable


        Try
            'ヘッダ情報設定
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            ' ProgramSmime selects the ProgramKey registry; the package is built from the device's
            ' ProgramKeyCollection instead of AbbrCollection.
            req.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramSmime
            req.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
            req.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            req.FileID = m_FileID

            'シリアライズ
            Dim msg As String = Utility.CXmlSerializeUtility.GetSerializedXml(req, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            'パッケージファイル作成
            Utility.CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, PkgFileName, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, AddUnitList)

            myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", msg)
            Dim response As String = m_Req.Request("AppReqSetPackageData", WriteCount, Timeout, msg, PkgFileName, EndFlag)
            myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", response)
            m_Response = response

            'アドレス情報書き込み
            MainAddUnitList.Add("SetSMimeMsg", AddUnitList)
            ' As in the Abbr write, the entries are registered under the file ID whether or not
            ' the device acknowledges.
            m_HashTableFileID(m_FileID) = MainAddUnitList
            myLogger.log(PkgFileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

            If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                Me.log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
            Else
                m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Me.log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally
            If IO.File.Exists(PkgFileName) Then
                IO.File.Delete(PkgFileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' ユーザー認証設定を削除する(AppReqDeleteUserAuthSetting)
    ''' </summary>
    ''' <param name="_UserInfoCollection">ユーザー認証設定情報リスト</param>
    ''' <returns>処理結果(true:成功、false:失敗)</returns>
    ''' <history>
    ''' </history>
    Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As DataObjectV55.Device.UserAuth.CUserInfoCollection) As Boolean

        If Not isSupportUser() Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim returnCode As Boolean = False
        Dim ContinueFlag As Boolean = True
        Dim WriteCount As Integer = 0
        Dim Timeout As Integer = 1000
        Dim req As DataObjectV55.Device.UserAuth.CUserInfo
        Dim loop_cnt As Integer
        Dim item_cnt As Integer = 0

        Dim message As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
        ' Progress suffix: with three users the status events read the resource message followed
        ' by 1/3, 2/3 and 3/3.
        Dim total_count As String = "/" & _UserInfoCollection.Count

        Try
            ' One request per user in list order; the first rejected entry ends the loop with
            ' False, and no attempt is made to restore users already deleted.
            For loop_cnt = 0 To _UserInfoCollection.Count - 1
                req = _UserInfoCollection(loop_cnt)
                RaiseEvent NowExcutingStatus(message & (loop_cnt + 1) & total_count)

                ' AllItem false limits the request to this entry's AuthNo, with its BoxOperation
                ' value passed through as given.
                Dim msg As String = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo><BoxOperation>{3}</BoxOperation></AppReqDeleteUserAuthSetting>", Me.m_AuthKey, Me.m_LockKey, req.AuthUserSetting.AuthNo, req.AuthUserSetting.BoxOperation)
                myLogger.XmlLog("DeleteUserAuthSetting_In", msg)
                Dim response As String = m_Req.Request("AppReqDeleteUserAuthSetting", WriteCount, Timeout, msg)
                myLogger.XmlLog("DeleteUserAuthSetting_Out", response)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    item_cnt = item_cnt + 1
                    ' The device is addressed by AuthNo, but both success and failure log lines
                    ' identify the user by UserName.
                    Me.log("DeleteUser", True, req.AuthUserSetting.UserName)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeleteUser", False, req.AuthUserSetting.UserName)
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
            ' An exception part-way through the list also returns False, with earlier deletions
            ' left in place.
            Return False
        Finally


        End Try

    End Function

    ''' <summary>
    ''' 全てのユーザーを削除する(AppReqDeleteUserAuthSetting)
    ''' </summary>
    ''' <returns>処理結果(true:成功、false:失敗)</returns>
    ''' <history>
    ''' </history>
    Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean

        If Not isSupportUser() Then
            Return True
        End If

        Dim WriteCount As Integer = 0
        Dim Timeout As Integer = 1000

        Try
            Dim msg As String
            ' IsBoxDelete only changes the BoxOperation sent with AllItem true: "Delete" when
            ' True, "Public" when False, the default.
            If IsBoxDelete Then
                msg = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", Me.m_AuthKey, Me.m_LockKey, "Delete")
            Else
                msg = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", Me.m_AuthKey, Me.m_LockKey, "Public")
            End If
            myLogger.XmlLog("DeleteUserAll_In", msg)
            Dim response As String = m_Req.Request("AppReqDeleteUserAuthSetting", WriteCount, Timeout, msg)
            myLogger.XmlLog("DeleteUserAll_Out", response)
            m_Response = response

            If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeleteUserAll", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteUserAll", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' アカウントトラック情報を取得する(AppReqGetTrackSetting)
    ''' </summary>
    ''' <returns>処理結果(true:成功、false:失敗)</returns>
    ''' <history>
    ''' </history>
    Public Function GetTrackSetting() As Boolean

        If Not isSupportTrack() Then
            Return True
        End If

        Dim WriteCount As Integer = 0
        Dim Timeout As Integer = 1000
        Dim Result As Integer
        ' Page size: each request asks for 100 private track entries.
        Dim ObtainLenght As Integer = 100

        Try
            ' At most ten pages are fetched; page i starts at (i - 1) * 100 + 1, so i = 3 asks for
            ' entries 201 to 300 and the last page would start at 901.
            For i As Integer = 1 To 10
                Dim msg As String = String.Format("<AppReqGetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></TrackListCondition></AppReqGetTrackSetting>", Me.m_AuthKey, (i - 1) * ObtainLenght + 1, ObtainLenght)
                myLogger.XmlLog("GetTrackSetting_In", msg)
                Dim response As String = m_Req.Request("AppReqGetTrackSetting", WriteCount, Timeout, msg)
                myLogger.XmlLog("GetTrackSetting_Out", response)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Each page's reply is parsed into the target device's TrackCollection; the
                    ' collection is not cleared here between pages, and the returned value is
                    ' compared with the page size.
                    Result = Utility.CMessageUtility.SetTrackList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                    ' A value of 100 or more means more entries may follow, so the next offset is
                    ' requested; a smaller value ends the loop, and if all ten pages are full the
                    ' loop simply runs out and True is returned.
                    If Not Result < ObtainLenght Then
                        Continue For
                    End If
                    Exit For
                Else
                    ' A rejection on any page returns False, with whatever earlier pages put into
                    ' the collection left there.
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Next
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' アカウントトラック情報を更新する(AppReqSetTrackSetting)
    ''' </summary>
    ''' <param name="_TrackInfoCollection">アカウントトラック情報リスト</param>
    ''' <returns>処理結果(true:成功、false:失敗)</returns>
    ''' <history>
    ''' </history>
    Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As DataObjectV55.Device.UserAuth.CTrackInfoCollection) As Boolean

        If Not isSupportTrack() Then
            Return True
        End If

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ' Read once before the loop; it decides whether log lines name a track by TrackID or by
        ' TrackName.
        Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()
        ' Both flags stay fixed for the whole loop, so every update is sent with Auto false and
        ' OverWrite true.
        Dim isAuto As Boolean = False
        Dim isOverWrite As Boolean = True
        Dim WriteCount As Integer = 0
        Dim Timeout As Integer = 1000
        Dim req As DataObjectV55.Device.UserAuth.CTrackInfo
        Dim loop_cnt As Integer
        Dim item_cnt As Integer = 0

        Dim message As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
        Dim total_count As String = "/" & _TrackInfoCollection.Count

        Try
            For loop_cnt = 0 To _TrackInfoCollection.Count - 1
                req = _TrackInfoCollection(loop_cnt)

                ' Entries flagged Appended get no request and no progress event, but the counter
                ' still uses list position: with three entries where the second is Appended, the
                ' status shows 1/3 then 3/3.
                If req.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Continue For
                Else
                    RaiseEvent NowExcutingStatus(message & (loop_cnt + 1) & total_count)
                    ' The TrackSetting is turned into an XML fragment that becomes the last
                    ' element of the request.
                    Dim TrackSetMsg As String = Utility.CMessageUtility.GetTrackSettingMessage(req.TrackSetting, m_MessageNamespace)
                    Dim msg As String = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", Me.m_AuthKey, isAuto.ToString().ToLower(), isOverWrite.ToString().ToLower(), Me.m_LockKey, TrackSetMsg)
                    myLogger.XmlLog("WriteTrackSettingForUpdate_In", msg)
                    Dim response As String = m_Req.Request("AppReqSetTrackSetting", WriteCount, Timeout, msg)
                    myLogger.XmlLog("WriteTrackSettingForUpdate_Out", response)
                    m_Response = response

                    If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        item_cnt = item_cnt + 1
                        If isPasswordOnly Then
                            Me.log("RegistTrackSetting", True, req.TrackSetting.TrackID)
                        Else
                            Me.log("RegistTrackSetting", True, req.TrackSetting.TrackName)
                        End If
                    Else
                        Dim ErrorMsg As String = ""
                        ' Fault parsing is wrapped so an unparsable error reply cannot escape; the
                        ' failure is still logged and False returned.
                        Try
                            m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        If Not m_Fault Is Nothing Then ErrorMsg = m_Fault.detail.Result.ErrorDetails
                        If isPasswordOnly Then
                            Me.log("RegistTrackSetting", False, req.TrackSetting.TrackID)
                        Else
                            Me.log("RegistTrackSetting", False, req.TrackSetting.TrackName)
                        End If
                        ' The first rejected entry stops the loop; entries sent before it are not
                        ' undone.
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Creates or overwrites track entries with one request per entry, deciding per entry between
    ''' device-assigned numbering and writing to an explicit TrackID; unlike
    ''' WriteTrackSettingForUpdate it skips no EditFlag and raises no progress events.
    ''' </summary>
    Public Function RegistTrackSetting(ByVal _TrackInfoCollection As DataObjectV55.Device.UserAuth.CTrackInfoCollection) As Boolean
        If Not isSupportTrack() Then
            Return True
        End If

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()
        Dim isAuto As Boolean = False
        Dim isOverWrite As Boolean = True
        Dim WriteCount As Integer = 0
        Dim Timeout As Integer = 1000
        Dim req As DataObjectV55.Device.UserAuth.CTrackInfo

        Dim item_cnt As Integer = 0
        Try
            Dim loop_cnt As Integer
            For loop_cnt = 0 To _TrackInfoCollection.Count - 1
                req = _TrackInfoCollection(loop_cnt)

                ' A TrackID of Nothing, "0" or "" selects Auto true with OverWrite false; any
                ' other ID is sent with Auto false and OverWrite true. Both flags are set on every
                ' pass, so one entry's choice never carries over to the next.
                If req.TrackSetting.TrackID Is Nothing OrElse req.TrackSetting.TrackID.Equals("0") OrElse req.TrackSetting.TrackID.Equals("") Then
                    isAuto = True
                    isOverWrite = False
                    ' The caller's entry is changed in place before the message is built, so after
                    ' the call it holds "1" instead of its empty or zero ID, and a password-only
                    ' success log shows "1".
                    req.TrackSetting.TrackID = "1"
                Else
                    isAuto = False
                    isOverWrite = True
                End If
                Dim TrackSetMsg As String = Utility.CMessageUtility.GetTrackSettingMessage(req.TrackSetting, m_MessageNamespace)
                Dim msg As String = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", Me.m_AuthKey, isAuto.ToString().ToLower(), isOverWrite.ToString().ToLower(), Me.m_LockKey, TrackSetMsg)
                myLogger.XmlLog("RegistTrackSetting_In", msg)
                Dim response As String = m_Req.Request("AppReqSetTrackSetting", WriteCount, Timeout, msg)
                myLogger.XmlLog("RegistTrackSetting_Out", response)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    item_cnt = item_cnt + 1
                    If isPasswordOnly Then
                        Me.log("RegistTrackSetting", True, req.TrackSetting.TrackID)
                    Else
                        Me.log("RegistTrackSetting", True, req.TrackSetting.TrackName)
                    End If
                Else
                    Dim ErrorMsg As String = ""
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()

                    Catch ex As Exception
                    End Try
                    If Not m_Fault Is Nothing Then ErrorMsg = m_Fault.detail.Result.ErrorDetails
                    If isPasswordOnly Then
                        Me.log("RegistTrackSetting", False, req.TrackSetting.TrackID)
                    Else
                        Me.log("RegistTrackSetting", False, req.TrackSetting.TrackName)
                    End If
                    ' A rejection ends the loop; entries already created or overwritten stay on
                    ' the device.
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' Unlike the other methods here, an exception is also logged as a failure, with the
            ' text "Exception" in place of a track name.
            Me.log("RegistTrackSetting", False, "Exception")
            Return False
        Finally
        End Try
    End Function

#End Region

End Class
End Namespace
