' Restores a device's authentication data and box ownership from a saved snapshot by sending
' request/response XML messages. Execute connects and logs in, asking again through modal dialogs
' on the parent form's UI thread when the password or credentials fail. It then locks the device,
' checks how full the audit log is, calls WriteAuthDataforSuperRestore to write the DeviceDataB02
' snapshot back, and re-reads the data with GetAuthData. State passes through base-class fields
' such as m_targetDevice, m_DeviceManagementInfo, m_AuthKey, m_LockKey, m_Fault and m_Response,
' which later steps read or overwrite. Once its Try is entered, Execute's Finally unlocks, logs
' out, writes the log footer, closes the logger and raises TakEnd, so callers should read
' ExecuteResult and the error properties after TakEnd.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV62.ComSequence

    ' ******************************************************************************
    ' CSuperRestoreSequence 
    '
    '   SuperRestore運用モードシーケンスクラス
    '
    ' Class CSuperRestoreSequence
    '   Inherits CSdkSequence
    '   Implements IComExecutable
    '
    ' Properties:
    'IComExecutable.Device()             As CDevice              :書込みをおこなうIDeviceオブジェクト
    'IComExecutable.DeviceManagementInfo As CDeviceManagementInfo:IDeviceManagementオブジェクト
    'IComExecutable.ExecuteResult        As Boolean              :True:成功 False:失敗
    'IComExecutable.LastErrorInfo        As ESDKLIBERROR         :最後に発生したエラー番号
    'IComExecutable.LastSdkErrorInfo     As Integer              :最後に発生したSdkエラー番号
    'IComExecutable.LastOpenAPIErrorDetail   As string           :最後に発生したOpenAPIエラー      
    '<Description>
    ' -
    ' </Description>
    'Methods:
    'Public Sub Execute() Implements IComExecutable.Execute
    '<Description>
    '  Excute()は処理を実行します。
    '  終了すると、TaskEnd イベントが発生します。
    '</Description>
    ' 
    'Events:
    '--IComExecutableのイベント--
    'Event NextProgress(ByVal incremental As Double) Implements IComExecutable.NextProgress
    '<Description>
    ' 処理中のプログレスと、プログレス分割数を返します。
    'BatchWriteでは使用しません。
    ' </Description>
    '--個別のイベント--
    'Public Event OnProgress(ByVal percentage As Integer)
    '<Description>
    ' WriteDataで行われる処理のうち、なんの処理をしているかを百分率で返します。
    ' </Description>
    ' ******************************************************************************
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

        'PrivateParam
        '//////////35_/////////////>>>>
        Private m_result As Boolean
        ''' <summary>
        ''' Owner form for the dialogs and for enabling or disabling the window; Execute calls
        ''' m_Parent.Invoke whenever it must show a dialog, so Parent must be set before Execute
        ''' runs.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        '//////////////////////////<<<<

        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            ' The base constructor has already put a logger in myLogger, which is closed and
            ' replaced so that this sequence writes to its own named log file.
            MyBase.New(_LogFolder, _DataFolder)

            'Loggerをクロージングする
            myLogger.Close()
            myLogger = Nothing
            ' The LogFileName property reports this logger's file name.
            myLogger = New DRADEVIO.bt.psa.v4.SdkLibV62.Logger.CFileLogger(_LogFolder, _LogFileName)

        End Sub

        ''' <summary>
        ''' Execute raises OnProgress with 10 at the start, 20 before the auth write and 95 before
        ''' the re-read.
        ''' </summary>
        Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
        Public Event OnProgress As OnProgressEventHandler

        ''' ******************************************************************************
        '''<summary>
        ''' SuperRestore用　認証情報書き込み
        '''</summary>
        ''' <param name="_device">挿入するプラグインの情報</param>
        ''' <returns>成功：true/失敗: false</returns>
        ''' <remarks></remarks>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV62.CDevice) As Boolean

            Dim myDataChangeMode As Boolean


            ' Get device data from device data for general calculating of CAuthDataUtility 
            Dim oRegsiteredUserList As DataObjectV62.Device.UserAuth.CUserInfoCollection = Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            Dim oPublicUserSetting As DataObjectV62.Device.UserAuth.CUserInfo = Converter.CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            Dim oRegisteredTrackList As DataObjectV62.Device.UserAuth.CTrackInfoCollection = Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            '認証管理設定
            If WriteAuthentication() = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False 'エラーステータス発生
            End If
            'パブリックユーザー機能設定
            If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then
                ' The public user is written only when the snapshot has the public feature on, and
                ' a failure reports the same SET_AUTHSETTING code as the settings write.
                If WritePublicUser() = False Then

                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False 'エラーステータス発生
                End If
            End If


            'データ変更モードをTrue
            myDataChangeMode = True

            'サーバー認証した場合はデータ変更モードをFalseに変更します。
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                myDataChangeMode = False
            End If

            Dim boolResult As Boolean
            RaiseEvent NextProgress(30)
            'ユーザー追跡機能がOffの場合は、不要な処理
            If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then

                'トラック全て削除
                If DeleteTrackAll(False) = False Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False 'エラーステータス発生
                End If
                'トラック登録
                If RegistTrackSetting(oRegisteredTrackList) = False Then

                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False 'エラーステータス発生
                End If

                RaiseEvent NextProgress(40)
                If SetTrackCounter(oRegisteredTrackList) = False Then

                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False 'エラーステータス発生
                End If


                ' Group boxes are moved to track ownership only after the tracks are registered,
                ' because each request names a track ID as the new owner.
                boolResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If boolResult = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False 'エラーステータス発生
                End If

            End If
            ''ユーザー認証機能がOffの場合は、不要な処理
            If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then
                '全てのユーザーを削除
                If DeleteUserAll(False) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False 'エラーステータス発生
                End If

                RaiseEvent NextProgress(60)
                'ユーザーセッティング

                'ユーザー認証機能を設定する。
                If RegistUserAuthSetting(oRegsiteredUserList, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False 'エラーステータス発生
                End If

                RaiseEvent NextProgress(80)
                If SetUserCounter(oRegsiteredUserList) = False Then

                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False 'エラーステータス発生
                End If


                ' The method string is compared exactly with "CardAuth" and "BiometricAuth", and
                ' any other value skips the auth data write. DeviceData is read here rather than
                ' B02, but Execute has already replaced DeviceData with a copy of B02, so both
                ' hold the same content.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    'ユーザー認証用データ
                    boolResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    If boolResult = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False 'エラーステータス発生
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then

                    Dim oRegisterUserListAU102 As DataObjectV62.Device.UserAuth.CUserInfoCollection = Nothing
                    ' Biometric entries go through a conversion step before being written, while
                    ' card data is written straight from the collection.
                    oRegisterUserListAU102 = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                    boolResult = WriteUserAuthData(oRegisterUserListAU102, False)
                    If boolResult = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False 'エラーステータス発生
                    End If
                End If
                '03.04.03 Add Start
                RaiseEvent NextProgress(90)

                ' Runs after the users exist again, and passes the server list so that boxes owned
                ' by users on an authentication server get their server index.
                boolResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                If boolResult = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False 'エラーステータス発生
                End If
                '03.04.03 Add End


            End If

            Return True 'UserData復元成功

        End Function

        ''' <summary>
        ''' Builds a map from server name to index using only the entries where IsEntry is true. It
        ''' then sends one owner-change request for each box whose attribute is exactly "Private".
        ''' For example, a registered server "A" with index 2 gives a box whose ServerName is "A"
        ''' the element &lt;ServerIndex&gt;2&lt;/ServerIndex&gt;, while a box whose server is not in
        ''' the map gets no ServerIndex element. The result is False on the first NACK that
        ''' CanContinueBoxChange won't pass over, or on any exception.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV62.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            ' The retry count and timeout are passed unchanged to m_Req.Request for every box.
            Dim iRetryCount As Integer = 0
            Dim TimeOut As Integer = 1000
            Dim bResult As Boolean = True
            Dim ServerIndex As Int16
            ' Keyed by server name, so a later entry with the same name replaces the index of an
            ' earlier one.
            Dim oAuthenticationServerList As Hashtable = New Hashtable

            Dim sReq As String
            Dim sRes As String

            Dim oUserBox As DataObjectV62.Device.Box.CBoxInfo
            Dim oAuthenticationServerInfo As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim i As Integer
            Try
                ' A Nothing server list leaves the map empty, so no request carries a ServerIndex.
                If oAuthenticationServerInfoList IsNot Nothing Then
                    For Each oAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthenticationServerInfo.IsEntry() = True Then
                            ' An index that Convert.ToInt16 can't convert throws, and the Catch
                            ' turns that into a False result for the whole call.
                            oAuthenticationServerList(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                        End If
                    Next
                End If

                ' An empty box list skips the loop and returns True, while a Nothing list throws
                ' and ends up as False in the Catch.
                For i = 0 To oUserBoxList.Count - 1
                    oUserBox = oUserBoxList(i)
                    If oUserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                        If oAuthenticationServerList.Contains(oUserBox.ServerName) Then
                            ServerIndex = Convert.ToInt16(oAuthenticationServerList(oUserBox.ServerName))
                            ' Only the user name goes through SecurityElement.Escape, so &, <, >
                            ' and quotes in it become entities; the keys and BoxID are inserted as
                            ' they are.
                            sReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBox.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), oUserBox.BoxID)
                        Else
                            sReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBox.CreateInf.UserName), "", oUserBox.BoxID)
                        End If
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", sReq)
                        sRes = m_Req.Request("AppReqChangeUserBoxOwner", iRetryCount, TimeOut, sReq)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", sRes)
                        '応答を保存する
                        m_Response = sRes
                        ' m_Response and, on a NACK, m_Fault keep only the latest reply, so after
                        ' the loop they describe the last box that was sent.
                        If CMessageUtility.IsAck(sRes, m_MessageNamespace) = False Then ' NACKの場合
                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oUserBox.BoxID, oUserBox.CreateInf.UserName)
                            ' A NACK that CanContinueBoxChange allows is logged and skipped
                            ' without changing bResult, so the method can still return True.
                            If CanContinueBoxChange() Then
                                Continue For
                            End If
                            bResult = False
                            ' Leaves the loop at once, and the boxes after this one are not sent.
                            Exit Try
                        Else
                            log("ChangeBoxTypeToPrivate", True, oUserBox.BoxID, oUserBox.CreateInf.UserName)
                        End If
                    End If

                Next
            Catch ex As Exception
                bResult = False
                ' The exception itself is dropped, and only fixed "Exception" markers are logged.
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return bResult
        End Function

        ''' <summary>
        ''' Sends an owner-change request for each box whose attribute is exactly "Group", making a
        ''' track the owner. NACK handling, the continue rule and the False-on-exception result work
        ''' as in ChangeBoxTypeToPrivate. An empty list returns True.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV62.Device.Box.CUserBoxList) As Boolean
            Dim iRetryCount As Integer = 0
            Dim TimeOut As Integer = 1000
            Dim bResult As Boolean = True

            Dim sReq As String
            Dim sRes As String

            Dim oUserBox As DataObjectV62.Device.Box.CBoxInfo
            Dim i As Integer
            Try
                For i = 0 To oUserBoxList.Count - 1
                    oUserBox = oUserBoxList(i)
                    If oUserBox.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' The track ID fills both UserName and TrackID, and ServerIndex is fixed
                        ' at 1. For example, TrackID "7" and BoxID "12" send UserName 7, TrackID 7
                        ' and BoxID 12, with none of them escaped.
                        sReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>",
                                                      m_AuthKey,
                                                      m_LockKey,
                                                      oUserBox.TrackID,
                                                      oUserBox.TrackID,
                                                      oUserBox.BoxID) '実際に送信するXML
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", sReq)
                        sRes = m_Req.Request("AppReqChangeUserBoxOwner", iRetryCount, TimeOut, sReq)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", sRes)
                        '応答を保存する
                        m_Response = sRes
                        If CMessageUtility.IsAck(sRes, m_MessageNamespace) = False Then ' NACKの場合
                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            ' The log labels use the box ID and the track ID, because the group
                            ' request has no user name.
                            log("ChangeBoxTypeToPrivate_Group", False, oUserBox.BoxID, oUserBox.TrackID)
                            If CanContinueBoxChange() Then
                                Continue For
                            End If
                            bResult = False
                            Exit Try
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oUserBox.BoxID, oUserBox.TrackID)
                        End If

                    End If
                Next
            Catch ex As Exception
                bResult = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return bResult
        End Function

        ''' <summary>
        ''' Both accessors copy, so changes made during Execute, such as replacing DeviceData, are
        ''' seen only by getting the property again. Setting Nothing throws on value.Copy.
        ''' </summary>
        Public Property Device() As DataObjectV62.CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice.Copy
            End Get
            Set(ByVal value As DataObjectV62.CDevice)
                m_targetDevice = value.Copy
            End Set
        End Property

        'DeviceManagementInfo はIDeviceManagementの情報を返すか設定します
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Execute may replace this info with what the user typed in a dialog, and may
                ' blank unsaved OpenAPI credentials, before a caller reads it back.
                Return m_DeviceManagementInfo.Copy
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value.Copy
            End Set
        End Property

        'Execute は処理を実行します。
        Sub Execute() Implements IComExecutable.Execute

            ' Filled by GetAuditLogStatus, and then chooses between the full, near-full and normal
            ' paths.
            Dim auditLogStatus As EAuditLogStatus = Nothing

            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10)

            ' The before and after snapshots are taken from B01 and the current data before
            ' DeviceData is overwritten with the B02 restore source.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy


            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

            ' The Finally block relies on this reset to pick the success or error footer and to
            ' decide whether to fetch the OpenAPI error.
            LastError = ESDKLIBERROR.NO_ERROR

            Try
                'ヘッダ
                myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))
                ' When the admin password is not saved, the user is asked for it before any
                ' connection is tried.
                If m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
                    ' The dialog is created on the calling thread but shown through
                    ' m_Parent.Invoke on the UI thread. myDialogResult is reset first so that a
                    ' result left from an earlier dialog is not read.
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView

                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                    progressSuspend()
                    'ユーザーがキャンセルをクリックした場合
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    ' On Cancel the form is turned back on and the method returns; the Finally
                    ' block still runs unlock and logout even though nothing was connected.
                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        frmAdminPasswordInputView.Dispose()
                        Return
                    Else
                        'ユーザーが入力した情報を吸い上げる
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    frmAdminPasswordInputView.Dispose()
                    progressResume()
                End If

                'デバイス接続
                If Connect(m_DeviceManagementInfo) = False Then
                    ' Only a PasswordMismatch fault from the connect leads to the communication
                    ' settings dialog and one more try; any other connect failure ends with
                    ' CONNECT.
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting

                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo

                        progressSuspend()
                        'ユーザーがキャンセルをクリックした場合
                        m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            frmCommunicationSetting.Dispose()
                            Return
                        End If
                        progressResume()
                        'ユーザーが入力した情報を吸い上げる
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        frmCommunicationSetting.Dispose()

                        ' The second connect is the last attempt. Whether it works or not, unsaved
                        ' OpenAPI credentials are cleared from m_DeviceManagementInfo after use.
                        If Connect(m_DeviceManagementInfo) = False Then
                            If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If

                            LastError = ESDKLIBERROR.CONNECT
                            Return
                        End If

                        If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If

                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return
                    End If
                End If

                ' ログイン
                If Login() = False Then
                    ' A failed login asks for the admin password once and tries again; a second
                    ' failure ends with LOGIN.
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView

                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                    progressSuspend()
                    'ユーザーがキャンセルをクリックした場合
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        frmAdminPasswordInputView.Dispose()
                        Return
                    Else
                        'ユーザーが入力した情報を吸い上げる
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    frmAdminPasswordInputView.Dispose()
                    progressResume()
                    'パスワードを書き換えて再度ログインをおこなう
                    If Login() = False Then
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Return
                    End If

                End If
                'ログイン後のウェイト
                If AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                'サポート機能情報取得
                If GetDeviceInfo_SupportFunction() = False Then
                    ' Support function information is fetched before the device is locked, and a
                    ' failure stops the run before any lock.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Return
                End If

                'デバイスロック
                If EnterDeviceLock() = False Then
                    ' The box owner requests later carry m_LockKey, so the writes happen only
                    ' after a successful lock.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Return 'エラー終了
                End If

                'デバイスの操作履歴を取得する
                If GetAuditLogStatus(auditLogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Return
                End If

                ' A full log shows an error and always stops with USER_CANCEL. A near-full log
                ' asks Yes/No, and only No stops the run.
                If auditLogStatus = EAuditLogStatus.Full Then
                    'ログがフルだった場合
                    Dim myMessageBox As Gui.Utility.CMessageBox
                    myMessageBox = New Gui.Utility.CMessageBox

                    progressSuspend()
                    'ユーザーに全返しまたはログクリア
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()

                    'フルの場合は強制Exit
                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Return
                ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                    'ログがニアフルだった場合
                    Dim myMessageBox As Gui.Utility.CMessageBox
                    myMessageBox = New Gui.Utility.CMessageBox

                    progressSuspend()
                    'ユーザーに全返しまたはログクリア
                    If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        m_result = False
                        Return
                    End If
                    progressResume()
                End If

                'ファイル操作系を停止する。
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.FileOperation) Then

                    ' The auth write and re-read happen only when the FileOperation function is
                    ' loaded; otherwise the run skips them and still sets m_result to True.
                    RaiseEvent OnProgress(20)

                    '認証データ書込み
                    If WriteAuthDataforSuperRestore(m_targetDevice) = False Then
                        m_result = False
                        Return
                    End If
                    'デバイスから内部にとりこむ()
                    RaiseEvent OnProgress(95)
                    ' Re-reads the data from the device after writing; a failure here makes the
                    ' whole run report False.
                    If GetAuthData() = False Then
                        m_result = False
                        Return
                    End If

                End If
                m_result = True

            Catch ex As Exception
                ' Any unexpected exception in the sequence is recorded as UNKNOWN, and cleanup
                ' still runs.
                LastError = ESDKLIBERROR.UNKNOWN
            Finally

                Try

                    ' OpenAPI error details are fetched only on error, and first in cleanup,
                    ' before the unlock and logout requests.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If

                    ' Unlock is called on every path, including cancellations that happened before
                    ' the lock was taken.
                    ExitDeviceLock()
                    'ステータスが実機と乖離する可能性があるため
                    '一定時間スリープを入れます
                    If AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                    ' The device status is read between the two waits, before logout.
                    GetDeviceStatus()
                    ''ログアウト
                    Logout()
                    'ステータスが実機と乖離する可能性があるため
                    '一定時間スリープを入れます
                    If AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    'フッダー
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        ' The footer depends only on LastError, not on m_result.
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    'Loggerをクロージングする
                    Try
                        ' Closing has its own Try so that a failed close can't stop the rest of
                        ' cleanup.
                        myLogger.Close()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                Finally
                    ' Raised in the innermost Finally, so TakEnd fires even when cleanup itself
                    ' throws.
                    RaiseEvent TakEnd()
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Used before every dialog or message box: it hides progress through PauseProgress(False)
        ''' and then disables the parent form on its UI thread. Each dialog path calls
        ''' progressResume afterwards.
        ''' </summary>
        Private Sub progressSuspend()
            'プログレスバーを非表示にする
            RaiseEvent PauseProgress(False)
            'ダイアログ操作が可能なようにする
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        ''' <summary>
        ''' Undoes progressSuspend in reverse order, turning the form back on before showing
        ''' progress again.
        ''' </summary>
        Private Sub progressResume()
            'ダイアログ操作が可能なようにする
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {True})
            'プログレスバーを再表示する
            RaiseEvent PauseProgress(True)
        End Sub

        '////////35_////////////////>>>
        'IComExecutable 実装
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' Becomes True only at the end of the successful path, so a cancel, a failure or
                ' an exception leaves the value it had before.
                Return m_result
            End Get
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is kept as a string and is converted with CInt when read.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Reads and writes m_LastError directly.
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Holds the fault string from the latest NACK or fault that was saved.
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                'Dateををログの末尾に付加するため
                'クロージングされた後でなければ取得できない。
                'Close済みか判断
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property
        ''' <summary>
        ''' WriteAuthDataforSuperRestore raises this with 30 to 90, and Execute raises it with 10.
        ''' </summary>
        Public Event NextProgress(ByVal incremental As Double) Implements IComExecutable.NextProgress
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property
        ''' <summary>
        ''' False hides the progress display and True shows it again; progressSuspend and
        ''' progressResume raise it in pairs.
        ''' </summary>
        Public Event PauseProgress(ByVal visible As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' The end signal for the whole run, raised only from Execute's Finally.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Runs on the UI thread through Invoke, because the form may only be changed from that
        ''' thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        Private frmCommunicationSetting As Gui.FCommunicationSetting
        ''' <summary>
        ''' Written on the UI thread inside the Invoke call and read on the calling thread
        ''' afterwards; Control.Invoke waits for the call to finish, so the value is set before it
        ''' is read.
        ''' </summary>
        Private myDialogResult As DialogResult 'Windowsシステムフォームが返すダイアログボックス結果
        Public Delegate Sub showMessageDelegate()
        ''' <summary>
        ''' Opens the dialog as modal with m_Parent as owner, and its result is what Execute checks
        ''' for Cancel.
        ''' </summary>
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
        End Sub
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        '//////////////////////////<<<<
        '///////////////////////
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Write-only; when it is not set, the option stays E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal Value As CSdkSequence.EUserBoxDeleteOption)

                myBoxDeleteOption = Value

            End Set
        End Property
    End Class
End Namespace
