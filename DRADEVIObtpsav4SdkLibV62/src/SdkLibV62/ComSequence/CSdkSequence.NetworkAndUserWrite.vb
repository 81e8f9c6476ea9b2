' Pushes network settings and user authentication settings from the target device's data to the
' device through OpenAPI requests. Each write builds request XML around a payload from
' CMessageUtility, with m_AuthKey and m_LockKey, sends it through m_Req, keeps the reply in
' m_Response and tests it for Ack. A non-Ack reply is parsed into m_Fault and passed to
' GetOpenApiError, so the LastOapError fields describe the failure before False is returned. Users
' are written either with one AppReqSetUserAuthSetting per user or as one package upload with a
' CSV attachment. The user writes return True without sending anything when the feature is
' unsupported or there is nothing to write.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports System.IO
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Application
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.Runtime.InteropServices
Imports System.Linq
Imports System.Xml.Serialization
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports System.Management
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Security
Imports System.Security.AccessControl

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバ変数"

        'Modify Start 2017/01/31
        'Modify End 2017/01/31

#End Region

#Region "設定項目の更新"
#Region "WebService設定の更新 バージョン非依存 Add 20160713"

        ''' <summary>
        '''　WebService設定の更新
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>ロックキー:あり SW2:あり ウィザード要否:否</remarks>
        Public Function WriteNetworkWebService() As Boolean
            ' These two values are passed as the second and third arguments of m_Req.Request; both
            ' are 0 for the network writes, while the user writes below pass 1000 as the third.
            Dim dummy As Integer = 0
            Dim timeOut As Integer = 0

            Try
                ' The payload is built from the whole network setting held in DeviceData; the
                ' request item, AuthKey and LockKey are wrapped around it below.
                Dim webServiceString As String = CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                '--- メッセージ生成
                Dim reqXML As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                      m_AuthKey,
                                      m_LockKey,
                                      webServiceString)
                myLogger.XmlLog("WriteNetworkWebService_In", reqXML)
                ' This is a write request, so it carries m_LockKey as well as the AuthKey, and the
                ' WebService payload follows the lock key directly.
                Dim response As String = m_Req.Request("AppReqSetDeviceInfoDetail", dummy, timeOut, reqXML)
                myLogger.XmlLog("WriteNetworkWebService_Out", response)

                'レスポンス保存
                m_Response = response

                'Ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkWebService", True)
                Else
                    ' Fault parsing has its own Try, so a reply that cannot be parsed still ends
                    ' in the failure log and False. In that case GetOpenApiError is skipped and
                    ' m_Fault keeps whatever an earlier call left there.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWebService", False)
                    Return False
                End If

                ' Reached only when the reply was an Ack.
                Return True
            Catch ex As Exception
                'エラーログを設定
                log("WriteNetworkWebService", False)
                ' Exceptions from building the payload, logging or sending are logged as a failure
                ' and reported as False.
                Return False
            End Try

        End Function
#End Region

#Region "SingleSignOnService設定の更新 Add 20170424"
        ''' <summary>
        '''　SingleSignOnService設定の更新
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>ロックキー:あり SW2:あり ウィザード要否:否</remarks>
        Public Function WriteNetworkSingleSignOnService() As Boolean
            Dim dummy As Integer = 0
            Dim timeOut As Integer = 0

            Try
                ' SingleSignOnService is written with AppReqSetDevicePermanentSetting rather than
                ' the AppReqSetDeviceInfoDetail used by the other network writes here. The same
                ' request name is passed to m_Req below.
                Dim SingleSignOnService As String = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                '--- メッセージ生成
                Dim reqXML As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                      m_AuthKey,
                                      m_LockKey,
                                      SingleSignOnService)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_In", reqXML)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", dummy, timeOut, reqXML)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", response)

                'レスポンス保存
                m_Response = response

                'Ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkSingleSignOnService", True)
                Else
                    ' There is no inner Try here. If the fault cannot be parsed, the outer Catch
                    ' still logs a failure and returns False, but GetOpenApiError is not called.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    log("WriteNetworkSingleSignOnService", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                'エラーログを設定
                log("WriteNetworkSingleSignOnService", False)
                Return False
            End Try

        End Function
#End Region

#Region "WindowsNetwork設定の更新 バージョン非依存 Add 20160713"

        ''' <summary>
        '''　WindowsNetwork設定の更新
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>ロックキー:あり SW2:あり ウィザード要否:否</remarks>
        Public Function WriteNetworkWindowsNetwork() As Boolean
            Dim dummy As Integer = 0
            Dim timeOut As Integer = 0

            Try
                ' The WindowsNetwork payload also depends on the PKI mode of the security setting,
                ' so Security must be set. Unlike the other writes, the request wraps this payload
                ' in a WindowsNetwork element itself.
                Dim windowsNetwork As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)

                '--- メッセージ生成
                Dim reqXML As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>",
                                      m_AuthKey,
                                      m_LockKey,
                                      windowsNetwork)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", reqXML)
                Dim response As String = m_Req.Request("AppReqSetDeviceInfoDetail", dummy, timeOut, reqXML)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", response)

                'レスポンス保存
                m_Response = response

                'Ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    ' This is the same guarded fault parsing as in WriteNetworkWebService: a parse
                    ' failure still returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                'エラーログを設定
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try

        End Function
#End Region

#Region "WebDav設定の更新 バージョン非依存 Add 20180122"

        ''' <summary>
        '''　WebDav設定の更新
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>ロックキー:あり SW2:あり ウィザード要否:否</remarks>
        Public Function WriteNetworkWebDav() As Boolean
            Dim dummy As Integer = 0
            Dim timeOut As Integer = 0

            Try
                ' The WebDav payload is appended directly after the lock key, as with WebService.
                Dim WebDav As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                '--- メッセージ生成
                Dim reqXML As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                      m_AuthKey,
                                      m_LockKey,
                                      WebDav)
                myLogger.XmlLog("WriteNetworkWebDav_In", reqXML)
                Dim response As String = m_Req.Request("AppReqSetDeviceInfoDetail", dummy, timeOut, reqXML)
                myLogger.XmlLog("WriteNetworkWebDav_Out", response)

                'レスポンス保存
                m_Response = response

                'Ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    ' Fault parsing is guarded as in the other network writes, so an unparsable
                    ' reply still returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                'エラーログを設定
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try

        End Function
#End Region


#End Region

#Region "ユーザー認証設定を更新"
#Region "ユーザー認証設定を更新(WebDAV0 新WebDAV使用) 新規4.0追加"
        ''' <summary>
        '''　ユーザー認証設定を更新
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>ロックキー:あり SW2:あり ウィザード要否:否</remarks>
        Public Function WriteUserAuthSettingForAppend(_UserInfoCollection As CUserInfoCollection, _AuthMode As CAuthMode) As Boolean
            '--- サポートしていない場合は常に成功とする
            If isSupportUser() = False Then
                ' When user settings are unsupported, nothing is sent and the call reports
                ' success.
                Return True
            End If

            ' A Nothing or empty collection has nothing to write and also reports success.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            ' These flags are sent lower-cased as Auto true and OverWrite false. WritePublicUser
            ' sends the reverse pair.
            Dim isRegistBySystem As Boolean = True
            Dim isForceAdd As Boolean = False
            Dim indexStartToWrite As Integer = 0
            Dim indexWriteNumberOfUser As Integer = 0
            Dim dummy As Integer = 0
            ' Each per-user request passes 1000 as the third Request argument.
            Dim timeOut As Integer = 1000
            Dim count As Integer = 0
            Try

                '--- ユーザーの登録
                For userIndex As Integer = 0 To _UserInfoCollection.Count - 1
                    ' Users are sent one request each, in collection order.
                    Dim userInfo As CUserInfo = _UserInfoCollection(userIndex)

                    '--- 更新が必要なもの(追加時 編集時 パスワード変更時)のみ設定
                    If userInfo.EditFlag <> CEnumDefine.EEditFlag.Modified Then
                        Continue For
                    End If

                    ' AuthNo is reset to "0" before the message is built. On Ack it is replaced by
                    ' the number read from the reply, so the caller's CUserInfo ends up holding
                    ' the AuthNo the device returned.
                    userInfo.AuthUserSetting.AuthNo = "0"

                    ' The password deletion flag comes from the auth mode passed in, through
                    ' IsDeletePassword. A Nothing _AuthMode throws inside the Try, and the whole
                    ' call returns False.
                    Dim authUserSettingMsg As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                    '--- メッセージ生成
                    Dim reqXML As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>",
                                  m_AuthKey,
                                  isRegistBySystem.ToString().ToLower(),
                                  isForceAdd.ToString().ToLower(),
                                  m_LockKey,
                                  authUserSettingMsg)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_In", reqXML)
                    Dim response As String = m_Req.Request("AppReqSetUserAuthSetting", dummy, timeOut, reqXML)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", response)

                    'レスポンス保存
                    m_Response = response

                    'Ack判定
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        userInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(response, m_MessageNamespace)

                        count += 1
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        ' A rejected user is recorded in m_Fault and the LastOapError fields, but
                        ' it does not stop the loop or change the return value. Only the last
                        ' rejection remains in m_Fault.
                        Dim msg As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                    End If
                Next

                ' True means the loop finished, not that every user was accepted; rejections can
                ' only be seen through m_Fault and the LastOapError fields.
                Return True

            Catch ex As Exception
                ' An exception ends the loop early. Users sent before it stay written and keep the
                ' AuthNo they received.
                log("RegistUserAuthSetting", False, "Exception")
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "すべてのユーザー情報を更新（パッケージデータによる更新） バージョン非依存 Add 20160719"
        ''' <summary>
        ''' Uploads all users in one AppReqSetPackageData request, with the user data in an
        ''' attachment file, instead of sending one request per user.
        ''' </summary>
        Public Function WriteUserByPackage(_UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean

            '--- サポートしていない場合は常に成功とする
            If isSupportUser() = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim dummy As Integer = 0
            Dim timeOut As Integer = 1000
            Dim currentItemExecuteNum As Integer = 0
            Dim totalItemExcuteNum As Integer = 0

            Dim isPrivate As Boolean = True
            Dim requestFileName As String = ""
            Dim attachFileName As String = ""

            '--- パッケージデータ生成
            Dim req As New CAppReqSetPackageData
            Dim authUserSettingList As Hashtable
            Dim fileResultHash As Hashtable

            '--- 集合ファイル名取得
            attachFileName = Me.getAttachFileName("tmppkgu0")

            '--- ユーザー情報部パッケージデータ生成
            authUserSettingList = New Hashtable
            ' fileResultHash is stored under the new file id further down, so the per-user
            ' messages of this package can be looked up by that id.
            fileResultHash = New Hashtable
            Try

                ' The request asks for an Add of UserAuth data in CSV format with StartFlag Off,
                ' and turns reporting On with m_MyAddress and m_CurrentCallbackPort as the report
                ' address and port.
                req.OperatorInfo.AuthKey = Me.m_AuthKey
                req.LockKey = Me.m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                req.ReportInfo.Address = Me.m_MyAddress
                req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is incremented before use, so each package sent by this instance
                ' carries a new id; if it was 4, this package goes out as 5.
                Me.m_FileID += 1
                req.FileID = Me.m_FileID

                ' requestFileName receives the serialized request XML, not a path, and that XML is
                ' what m_Req sends as the request.
                requestFileName = CXmlSerializeUtility.GetSerializedXml(
                                        req,
                                        GetType(CAppReqSetPackageData),
                                        m_MessageNamespace)

                'Modify Start 2017/01/31
                CMessageUtility.MakeUserPackageData(DirectCast(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(),
                                                    DirectCast(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(),
                                                    Me.m_ProductName,
                                                    attachFileName,
                                                    _UserInfoCollection,
                                                    authUserSettingList)
                'Modify End 2017/01/31

                '--- リクエスト送信
                myLogger.XmlLog("WriteUserByPackage_In", requestFileName)
                ' The attachment named by attachFileName is filled by MakeUserPackageData just
                ' above, together with authUserSettingList. An m_OapVersion of any type other than
                ' the BaseLayer Version fails the DirectCast, and the Catch returns False before
                ' anything is sent.
                Dim response As String = m_Req.Request("AppReqSetPackageData", dummy, timeOut, requestFileName, attachFileName, isPrivate)
                myLogger.XmlLog("WriteUserByPackage_Out", response)

                'レスポンス保存
                m_Response = response

                ' Only the attachment's file name is logged here, not its contents.
                myLogger.log(attachFileName, "WriteUserByPackage_AttachmentFile", "")
                ' The per-user messages are registered under the file id before the Ack check, so
                ' the entry exists even when the device rejects the package.
                fileResultHash.Add("RegistUserAuthSettingMsg", authUserSettingList)
                Me.m_HashTableFileID(Me.m_FileID) = fileResultHash
                'Ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserSetting"))
                Else
                    ' A rejected package follows the same fault path as the single requests:
                    ' m_Fault is set and GetOpenApiError fills the LastOapError fields.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry from this method.
                Return False
            Finally
                ' executedCount is assigned in Finally, so the ByRef argument is set on every
                ' path, including exceptions.
                executedCount = currentItemExecuteNum
                ' 一時ファイル（集合ファイル）の削除
                If System.IO.File.Exists(attachFileName) Then
                    System.IO.File.Delete(attachFileName)
                End If
            End Try
        End Function

#End Region

#Region "パブリックユーザー設定を更新"
        Public Function WritePublicUser() As Boolean

            '--- 設定不要の場合は常に成功とする
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                ' When the public user is not on in the device's auth setting, nothing is sent and
                ' the call reports success.
                Return True
            End If

            ' Auto is sent as false and OverWrite as true, the reverse of the append write.
            Dim isRegistBySystem As Boolean = False
            Dim isForceAdd As Boolean = True
            Dim dummy As Integer = 0
            Dim timeOut As Integer = 1000
            Try
                Dim userInfo As New CUserInfo
                userInfo.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
                ' The password deletion flag here depends on the device's own auth mode through
                ' IsDeletePassword, not on a caller-supplied mode.
                Dim authUserSettingMsg As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))

                '--- メッセージ生成
                Dim reqXML As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>",
                                      m_AuthKey,
                                      isRegistBySystem.ToString().ToLower(),
                                      isForceAdd.ToString().ToLower(),
                                      m_LockKey,
                                      authUserSettingMsg)
                myLogger.XmlLog("WritePublicUser_In", reqXML)
                Dim response As String = m_Req.Request("AppReqSetUserAuthSetting", dummy, timeOut, reqXML)
                myLogger.XmlLog("WritePublicUser_Out", response)

                'レスポンス保存
                m_Response = response

                'Ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    Dim msg As String = ""
                    Try
                        ' Fault parsing is guarded, so an unparsable reply still logs a failure
                        ' and returns False; m_Fault then keeps its earlier value.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    If m_Fault IsNot Nothing Then
                        msg = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions, including a Nothing PublicUserSetting or AuthMode, are logged as a
                ' failure and reported as False.
                log("RegistPublicUserSetting", False)
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "パブリックユーザー設定を更新"
        ''' <summary>
        ''' Maps the auth type string to the password deletion flag used when user messages are
        ''' built. "Device" gives False; "MiddleServer", "Server" and "None" give True. Any other
        ''' value gives False, including an unset string, which matches no case. A Nothing CAuthMode
        ''' throws.
        ''' </summary>
        Private Function IsDeletePassword(ByVal AuthType As CAuthMode) As Boolean
            Select Case AuthType.AuthType
                Case "Device"
                    Return False
                Case "MiddleServer", "Server", "None"
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' This overload takes the public user from the caller. It is gated on isSupportPublicUser
        ''' rather than on the device's public setting, and it always passes True as the password
        ''' deletion flag.
        ''' </summary>
        Public Function WritePublicUser(_publicUserInfo As CUserInfo) As Boolean
            '--- サポートしていない場合は常に成功とする
            If isSupportPublicUser() = False Then
                Return True
            End If

            Dim isRegistBySystem As Boolean = False
            Dim isForceAdd As Boolean = True
            Dim dummy As Integer = 0
            Dim timeOut As Integer = 1000
            Try
                Dim userInfo As New CUserInfo
                ' A Nothing argument throws on Copy inside the Try and yields a logged failure and
                ' False.
                userInfo = _publicUserInfo.Copy
                Dim authUserSettingMsg As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), True)

                '--- メッセージ生成
                Dim reqXML As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>",
                                      m_AuthKey,
                                      isRegistBySystem.ToString().ToLower(),
                                      isForceAdd.ToString().ToLower(),
                                      m_LockKey,
                                      authUserSettingMsg)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", reqXML)
                Dim response As String = m_Req.Request("AppReqSetUserAuthSetting", dummy, timeOut, reqXML)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", response)

                'レスポンス保存
                m_Response = response

                'Ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    Dim msg As String = ""
                    Try
                        ' The fault path matches the other WritePublicUser: fault parsing is
                        ' guarded, GetOpenApiError fills the LastOapError fields, and only the
                        ' generic failure is logged here.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    If m_Fault IsNot Nothing Then
                        msg = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            Finally
            End Try
        End Function
#End Region

#End Region

    End Class
End Namespace
