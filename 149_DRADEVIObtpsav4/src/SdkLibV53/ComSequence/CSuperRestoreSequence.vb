' Pushes a device's saved authentication settings, public user, tracks, users and box ownership
' back onto the device through OpenAPI XML requests. Execute drives the whole session. It puts the
' restore snapshot into the working device data, asks for the admin password when needed,
' connects, logs in, locks the device and checks the audit log. It then calls
' WriteAuthDataforSuperRestore and reads the auth data back. WriteAuthDataforSuperRestore
' registers tracks and users before the two box-ownership methods hand boxes to them. Dialogs run
' on the parent form's thread through Invoke, with progressSuspend and progressResume around them,
' and Execute's Finally block unlocks, logs out, closes the log and raises TaskEnd.
Imports System.Windows.Forms
Imports System.Threading

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.PrintCount
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui.Utility


Namespace SdkLibV53.ComSequence
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Outcome read through ExecuteResult; Execute sets it True only after every step has
        ''' passed, while the cancel and connect exits leave it unchanged.
        ''' </summary>
        Private m_result As Boolean
        ''' <summary>
        ''' Form that owns every dialog and message box; each Invoke in this class runs on its
        ''' thread, so it must be set through Parent before Execute.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' Signature for ParentEnable so it can be passed to Invoke with a single Boolean argument.
        ''' </summary>
        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Parameterless signature used to run the dialog-showing methods through Invoke.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()

        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)

            ' The base constructor only gets the log folder, so the logger it made is closed and
            ' replaced with one that writes to the given file name.
            myLogger.Close()
            myLogger = Nothing
            myLogger = New CFileLogger(_LogFolder, _LogFileName)


        End Sub

#Region "IOnProgressable"

        ''' <summary>
        ''' Coarse progress for the caller: 10 at the start of Execute, 20 before the auth write and
        ''' 95 before the auth data is read back.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Writes the restore snapshot's authentication data to the device and returns False at the
        ''' first failing step, after setting LastError to a code for that step. Lists are read from
        ''' m_targetDevice while the on/off checks read _Device; Execute passes m_targetDevice, so
        ''' both refer to the same data.
        ''' </summary>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean

            Dim AuthList As CUserInfoCollection
            Dim UserInfo As CUserInfo
            Dim TrackList As CTrackInfoCollection
            Dim publicuseron As Boolean

            ' Lists are taken once up front from the B02 snapshot and reused by both the register
            ' and the counter calls below.
            AuthList = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            UserInfo = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            TrackList = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            ' Auth settings go first; nothing else is attempted if this write fails.
            If WriteAuthentication() = False Then
                '認証デバイス設定を書き込めなかった場合
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
            '================================================================================
            'パブリックユーザーへの書き込み処理
            '================================================================================
            If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                ' The public user is written only when the auth setting has it switched on; a
                ' failure reports the same SET_AUTHSETTING code as the settings write.
                If WritePublicUser() = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            'ログインユーザーの初期値を設定（後でボックス種別をPrivateにする）
            publicuseron = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                publicuseron = False
            End If


            RaiseEvent NextProgress(30)

            '================================================================================
            'トラック認証への書き込み処理
            '================================================================================
            If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                ' Tracks are replaced wholesale: every existing track is deleted, then the
                ' snapshot's list is registered and its counters set, in that order.
                If DeleteTrackAll(False) = False Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                If RegistTrackSetting(TrackList) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(40)
                If SetTrackCounter(TrackList) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' Group boxes are reassigned only after the tracks exist, since each box's new
                ' owner is the track named by its TrackID.
                If ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            '================================================================================
            'ユーザ認証への書き込み処理
            '================================================================================
            If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                ' Same replace pattern for users: delete all, register with the snapshot's
                ' AuthMode, then set the counters.
                If DeleteUserAll(False) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                RaiseEvent NextProgress(60)
                If RegistUserAuthSetting(AuthList, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False Then                        '#91 51-63
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                RaiseEvent NextProgress(80)
                If SetUserCounter(AuthList) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                '#1222 A-02-05
                'V51-65 A-02 start
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    '認証デバイスがカードIDとICカードIDの時の処理
                    If WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False) = False Then
                        ' Per-user device data is written only for the CardAuth and BiometricAuth
                        ' methods; any other method goes straight on to box ownership. The card
                        ' branch reads DeviceData, which Execute has already overwritten with a
                        ' copy of DeviceDataB02.
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    '認証デバイスがBiometricIDの時の処理
                    Dim UserAuthInfoCollection As CUserInfoCollection = Nothing
                    ' Biometric data first goes through a separate list builder, unlike the card
                    ' branch, which writes the user collection as it is.
                    UserAuthInfoCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If WriteUserAuthData(UserAuthInfoCollection, False) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                'V51-65 A-02 End

                RaiseEvent NextProgress(90)
                ' Private boxes are handed to their users last, once the users they name have been
                ' registered.
                If ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

            End If


            ' Reached when every enabled part succeeded; with track and user auth both off, only
            ' the settings and the public user are written.
            Return True

        End Function

        ''' <summary>
        ''' Gives each box marked Private back to the user named in its creation info, sending one
        ''' AppReqChangeUserBoxOwner request per box. A refused request is logged and then either
        ''' skipped or ends the method with False, depending on CanContinueBoxChange. Skipped
        ''' failures still leave the return value True. Any exception stops the loop and returns
        ''' False.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            '2013.03.07 ComSequence.CCSVFileRestoreSequence.ChangeBoxTypeToPrivateと同じ処理.

            Dim xMlReQ As String
            Dim xMlReS As String
            Dim iRet As Boolean = True
            ' timeout and retrycount are passed unchanged to m_Req.Request for every box request.
            Dim timeout As Integer = 0
            Dim retrycount As Integer = 1000


            Dim i As Integer
            ' Maps server name to its Int16 index and holds only servers flagged IsEntry; a later
            ' entry with the same name overwrites an earlier one.
            Dim BoxServerHash As New System.Collections.Hashtable
            Dim serverIndex As Int16

            Try
                ' Boxサーバの登録インデックスを検索用にハッシュテーブルにセット
                If Not oAuthenticationServerInfoList Is Nothing Then
                    For Each serv As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If serv.IsEntry Then
                            ' Example: an entered server named srvA with Index 2 stores srvA -> 2,
                            ' so a Private box on srvA is sent with <ServerIndex>2</ServerIndex>.
                            BoxServerHash(serv.ServerName) = Convert.ToInt16(serv.Index)
                        End If
                    Next
                End If

                ' Only boxes whose attribute is exactly "Private" get a request; all others are
                ' passed over.
                For i = 0 To oUserBoxList.Count - 1
                    'ボックス種別がプライベートのボックスは、リストアデータのボックスオーナーに委託する（アドレス帳はログインユーザ名でチェックする）
                    If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                        ''ユーザ名はBBXのUSIDをもつユーザ名とする。
                        ''インデックスにサーバがない場合でもデフォルトでユーザ名だけで委託変更する。
                        If BoxServerHash.Contains(oUserBoxList(i).ServerName) Then
                            serverIndex = Convert.ToInt16(BoxServerHash(oUserBoxList(i).ServerName))
                            ' The user name goes through SecurityElement.Escape so characters such
                            ' as < or & don't break the request XML.
                            xMlReQ = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxList(i).CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", serverIndex.ToString()), oUserBoxList(i).BoxID)

                        Else
                            ' With no matching server, the ServerIndex element is left out and the
                            ' owner is given by user name alone.
                            xMlReQ = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxList(i).CreateInf.UserName), "", oUserBoxList(i).BoxID)
                        End If
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", xMlReQ)

                        ' Sent synchronously; the raw reply is logged and kept in m_Response
                        ' whatever its outcome.
                        xMlReS = m_Req.Request("AppReqChangeUserBoxOwner", timeout, retrycount, xMlReQ)

                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", xMlReS)
                        m_Response = xMlReS

                        ' A non-Ack reply is parsed into m_Fault, which LastSdkErrorInfo and
                        ' LastOpenAPIErrorDetail then expose.
                        If Not CMessageUtility.IsAck(xMlReS, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(xMlReS, m_MessageNamespace)

                            log("ChangeBoxTypeToPrivate", False, oUserBoxList(i).BoxID, oUserBoxList(i).CreateInf.UserName)
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Return False
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate", True, oUserBoxList(i).BoxID, oUserBoxList(i).CreateInf.UserName)
                        End If

                    End If
                Next

            Catch ex As Exception
                ' Any exception stops the remaining boxes; the log entry carries the literal text
                ' Exception in place of the box and the user.
                iRet = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try


            Return iRet

        End Function


        ''' <summary>
        ''' ボックス種別「グループ」のボックスを委託する
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box.CUserBoxList) As Boolean
            ' Same request loop as ChangeBoxTypeToPrivate, but for Group boxes: the new owner is a
            ' Track whose UserName and TrackID are both the box's TrackID, always with ServerIndex
            ' 1. Failure handling and the return value follow the same rules.
            Dim xMlReQ As String
            Dim xMlReS As String
            Dim iRet As Boolean = True
            Dim timeout As Integer = 0
            Dim retrycount As Integer = 1000


            Dim i As Integer

            Try
                For i = 0 To oUserBoxList.Count - 1

                    If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Group" Then
                        ' Example: a Group box with BoxID 5 and TrackID 12 sends UserName 12,
                        ' TrackID 12 and BoxID 5.
                        xMlReQ = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oUserBoxList(i).TrackID, oUserBoxList(i).TrackID, oUserBoxList(i).BoxID)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", xMlReQ)

                        xMlReS = m_Req.Request("AppReqChangeUserBoxOwner", timeout, retrycount, xMlReQ)

                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", xMlReS)
                        m_Response = xMlReS

                        If Not CMessageUtility.IsAck(xMlReS, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(xMlReS, m_MessageNamespace)

                            ' Entries from this method are logged under the
                            ' ChangeBoxTypeToPrivate_Group label.
                            log("ChangeBoxTypeToPrivate_Group", False, oUserBoxList(i).BoxID, oUserBoxList(i).TrackID)
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Return False
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oUserBoxList(i).BoxID, oUserBoxList(i).TrackID)
                        End If

                    End If
                Next

            Catch ex As Exception
                iRet = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try


            Return iRet
        End Function

        ''' <summary>
        ''' Both the getter and the setter go through CDevice.Copy instead of handing over
        ''' m_targetDevice itself; setting Nothing raises a NullReferenceException because Copy is
        ''' called on the value.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice.Copy
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice)
                m_targetDevice = value.Copy
            End Set
        End Property


        ''' <summary>
        ''' Same Copy pattern as Device, applied to the connection and login settings.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo.Copy
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value.Copy
            End Set
        End Property


        ''' <summary>
        ''' Runs the whole restore session. Dialogs are raised through m_Parent.Invoke, which blocks
        ''' this method until they close. The result is reported through ExecuteResult and
        ''' LastErrorInfo. Because Exit Sub inside Try still runs Finally, every early exit still
        ''' unlocks, logs out and raises TaskEnd.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute


            Dim auditLogStatus As EAuditLogStatus
            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10)

            ' B01 is kept as the before state and the current DeviceData as the after state.
            ' DeviceData is then overwritten with the B02 restore data, so later writes that read
            ' DeviceData use the snapshot.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy


            ' Reset so that Finally can tell success from failure by comparing against NO_ERROR.
            LastError = ESDKLIBERROR.NO_ERROR

            Try
                myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                '-------------------------
                '管理者パスワード入力
                '-------------------------
                If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                    ' The password prompt appears only when the admin password is not stored; on
                    ' OK, the dialog's DeviceManagementInfo replaces the current one.
                    frmAdminPasswordInputView = New DRADEVIO.bt.psa.v4.SdkLibV53.Gui.AdminPasswordInputView
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                    ' Pauses progress and disables the parent before the modal dialog; each path
                    ' out of the dialog calls progressResume to enable it again.
                    progressSuspend()

                    ' Invoke runs showAdminPasswordInputView on the parent form's thread and
                    ' waits, so myDialogResult is already set when it is checked below.
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If

                    progressResume()
                End If

                '-------------------------
                '接続
                '-------------------------
                If Not Connect(m_DeviceManagementInfo) Then

                    ' Only a password-mismatch fault gets a second chance through the
                    ' communication settings dialog; any other connect failure ends with CONNECT.
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New FCommunicationSetting
                        myDialogResult = DialogResult.None

                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo

                        progressSuspend()

                        m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))


                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Exit Sub

                        End If

                        progressResume()

                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData


                        ' One retry with the edited settings. On either outcome, the OpenAPI user
                        ' name and password are blanked unless SaveOpenApiUserPassword is set, so
                        ' unsaved credentials don't stay in m_DeviceManagementInfo.
                        If Connect(m_DeviceManagementInfo) = False Then
                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                            LastError = ESDKLIBERROR.CONNECT
                            Exit Sub
                        Else
                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                        End If

                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Exit Sub
                    End If

                End If

                '-------------------------
                'ログイン
                '-------------------------
                If Not Login() Then
                    ' A failed login shows the admin password dialog once and retries; a second
                    ' failure ends with LOGIN.
                    frmAdminPasswordInputView = New DRADEVIO.bt.psa.v4.SdkLibV53.Gui.AdminPasswordInputView
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                    progressSuspend()

                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If


                    progressResume()

                    If Login() = False Then
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Exit Sub

                    End If
                End If
                'V51-60 
                If AFTER_LOGIN_WAIT <> 0 Then

                    ' Optional pause of AFTER_LOGIN_WAIT milliseconds, skipped when zero; the same
                    ' wait is repeated after unlocking and after logout.
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                End If

                '-------------------------
                ' サポート機能を取得
                '-------------------------
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub

                End If

                ' The lock is taken before any write; ExitDeviceLock in Finally is called on every
                ' path that leaves Try, including the exits before the lock is taken.
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Exit Sub
                End If

                '-------------------------
                '監査ログ残量問い合わせ
                '-------------------------
                If Not GetAuditLogStatus(auditLogStatus) Then
                    ' A failed audit log query reuses the GET_SUPPORTFUNCTION code.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub
                End If

                ' A Full log shows an error and stops the run with USER_CANCEL. With NearFull the
                ' user chooses Yes or No, and No also stops with USER_CANCEL.
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim msg As New CMessageBox()
                    progressResume()
                    msg.ShowError(m_Parent, "ERROR_LOG_FULL")

                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Exit Sub
                ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim msg As New CMessageBox()
                    progressSuspend()

                    If msg.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then

                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL

                        m_result = False
                        Exit Sub
                    End If

                    progressResume()
                End If

                ' Auth data is written only when the UserAuth function is loaded; otherwise the
                ' run ends with m_result True and nothing written.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EF_UserAuth) Then
                    RaiseEvent OnProgress(20)

                    '本処理はスーパーリストアで無いと意味がないので追加
                    If Not WriteAuthDataforSuperRestore(m_targetDevice) Then
                        m_result = False
                        Exit Sub
                    End If

                    RaiseEvent OnProgress(95)
                    ' Reads the auth data back from the device once the write has succeeded.
                    If Not GetAuthData() Then
                        m_result = False
                        Exit Sub
                    End If
                End If

                m_result = True


            Catch ex As Exception
                ' An unexpected exception becomes UNKNOWN; m_result is not touched here.
                LastError = ESDKLIBERROR.UNKNOWN

            Finally

                Try
                    ' Device-side error detail is fetched only when a step failed.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    ExitDeviceLock()
                    'V51-60 
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    GetDeviceStatus()
                    Logout()
                    'V51-60 
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer depends only on LastError, so a run the user cancelled is logged
                    ' as an error.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' A failure to close the log is ignored.
                    Try
                        myLogger.Close()
                    Catch ex As Exception
                    End Try

                Catch ex As Exception

                Finally
                    ' Raised in the innermost Finally, so listeners always hear that the task
                    ' ended, even if the cleanup calls throw.
                    RaiseEvent TaskEnd()
                End Try

            End Try


        End Sub


        ''' <summary>
        ''' Order matters: progress is paused before the parent form is disabled, and progressResume
        ''' undoes the two in reverse.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub


        Private Sub progressResume()
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub


        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is kept as a string; CInt raises an exception if it isn't numeric, and
                ' the setter stores the number's text.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                m_Fault.faultstring = value
            End Set
        End Property


        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when the logger is Nothing.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property


        ''' <summary>
        ''' Fine-grained progress: 10 at the start of Execute, then 30 through 90 inside
        ''' WriteAuthDataforSuperRestore.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' False asks the listener to pause its progress display and True to resume it; raised only
        ''' by progressSuspend and progressResume.
        ''' </summary>
        Public Event PauseProgress(ByVal bPause As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Private, yet still raised to handlers attached through the interface's TakEnd event.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd


        ''' <summary>
        ''' Called only through Invoke, so the Enabled change happens on the form's own thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub


        ''' <summary>
        ''' Shared between the dialog helpers and Execute: reset to None before each dialog and read
        ''' after Invoke returns.
        ''' </summary>
        Dim myDialogResult As DialogResult

        Private frmAdminPasswordInputView As AdminPasswordInputView
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
        End Sub


        Private frmCommunicationSetting As FCommunicationSetting

        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
        End Sub


#End Region

#Region "INextDeviceExecutable"

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice



        ''' <summary>
        ''' Defaults to E_Public until it is set.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

#End Region

    End Class
End Namespace
