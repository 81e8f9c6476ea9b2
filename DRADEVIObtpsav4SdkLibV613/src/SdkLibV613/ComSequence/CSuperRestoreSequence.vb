' Performs a super restore of a device's authentication data and box ownership through XML
' requests, showing any dialogs on the parent form's thread. Execute connects, logs in, reads
' supported functions, locks the device and checks audit log space, and asks for credentials again
' once on a password mismatch or a failed login. When the EralySetting function is loaded, it
' calls WriteAuthDataforSuperRestore and then rereads with GetAuthData.
' WriteAuthDataforSuperRestore writes settings, tracks and users taken from DeviceDataB02 and then
' reassigns the owners of Group and Private boxes. On every path a finally block unlocks the
' device, logs out, closes the log and raises TaskEnd.
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.SdkLibV613
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine


Namespace SdkLibV613.ComSequence
    ''' <summary>
    ''' A caller sets Parent, Device and DeviceManagementInfo, calls Execute, and then reads
    ''' ExecuteResult, LastErrorInfo and LogFileName. Parent must be set before Execute, because
    ''' every dialog and every enable toggle goes through m_Parent.Invoke.
    ''' </summary>
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <param name="_LogFolder">ログファイル格納フォルダ</param>
        ''' <param name="_LogFileName">ログファイル名</param>
        ''' <param name="_DataFolder">データ格納先フォルダ</param>
        ''' <remarks>20060207 ログフォルダ設定のバグ修正</remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)

            '変更 20060207       ↓
            myLogger.Close()
            myLogger = Nothing
            myLogger = New CFileLogger(_LogFolder, _LogFileName)
        End Sub

        ' Sequence classの制御部分用イベント（基本的にGUI制御用）
        Public Event OnProgress(ByVal percentage As Integer)

        '認証データ書込み
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean
            ' Registered users and tracks are gathered from DeviceDataB02 before any write. These
            ' collections feed RegistTrackSetting, SetTrackCounter, RegistUserAuthSetting and
            ' SetUserCounter below.
            Dim own_UserInfoCollection As CUserInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            Dim own_PublicUsrObj As CUserInfo = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            Dim own_TrackCollection As CTrackInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
            '認証設定書込み
            If Not WriteAuthentication() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
            ' The on/off checks read _Device while the data comes from m_targetDevice. Execute
            ' passes m_targetDevice itself, so both read the same settings.
            If (isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting)) Then
                'パブリックユーザー書込み
                If Not WritePublicUser() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            'ext認証時、Boxの属性変更を行うかを示すフラグ
            Dim mode_box_change As Boolean = True
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                mode_box_change = False
            End If
            ' NextProgress rises through 30, 40, 60, 80 and 90 in this method. The values inside
            ' the If blocks are raised only when that feature is on.
            RaiseEvent NextProgress(30)
            'トラック情報書込み
            If (isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting)) Then
                ' Deletion comes before registration, so a failed delete stops before any track is
                ' registered and before any box is changed.
                If Not DeleteTrackAll(False) Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                If Not RegistTrackSetting(own_TrackCollection) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(40)
                If Not SetTrackCounter(own_TrackCollection) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                'Track→Group属性になるように置き換える
                Dim change_result As Boolean = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If Not change_result Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If
            'ユーザー認証情報書込み
            If (isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting)) Then
                ' Users are handled like tracks: delete all, register with _Device's AuthMode, set
                ' counters from the same own_UserInfoCollection, write user data, then reassign
                ' boxes.
                If Not DeleteUserAll(False) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                RaiseEvent NextProgress(60)
                If Not RegistUserAuthSetting(own_UserInfoCollection, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                RaiseEvent NextProgress(80)
                If Not SetUserCounter(own_UserInfoCollection) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If
                Dim result As Boolean
                ' DeviceAuthMethod decides which user data is written. "CardAuth" writes
                ' DeviceData's user collection as it is. "BiometricAuth" writes a list built from
                ' it by CreateBiometricRegiserUserList_Au102_Restore. Any other value writes no
                ' user data but still goes on to the Private box change. DeviceData here is the
                ' DeviceDataB02 copy that Execute installed.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim TmpUserInfoCollection As CUserInfoCollection = Nothing
                    TmpUserInfoCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                    result = WriteUserAuthData(TmpUserInfoCollection, False)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(90)
                ' Private boxes are reassigned last, after users are registered, because each
                ' request names the box creator's UserName as the new owner.
                result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, _
                                                m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
                                                m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                If Not result Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

            End If

            Return True
        End Function
        ''' <summary>
        ''' プライベート属性のボックスの所有者をユーザーに変更します。
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            ' timeout and interval are passed unchanged to m_Req.Request for every box. The result
            ' starts as True. It becomes False only on a refused change that CanContinueBoxChange
            ' does not allow past, or on any exception.
            Dim timeout As Integer = 0
            Dim interval As Integer = 1000
            ChangeBoxTypeToPrivate = True

            ' Maps ServerName to Index for servers that have IsEntry set; a repeated ServerName
            ' keeps the last entry's index. Example: an entered server "S1" with Index "2" makes
            ' each box whose ServerName is "S1" send <ServerIndex>2</ServerIndex>. An Index that
            ' Convert.ToInt16 cannot parse throws, and the method returns False.
            Dim ServerIndexTable As New Hashtable
            Dim request, response As String

            Try
                If oAuthenticationServerInfoList IsNot Nothing Then
                    For Each _AuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If _AuthenticationServerInfo.IsEntry Then
                            ServerIndexTable(_AuthenticationServerInfo.ServerName) = Convert.ToInt16(_AuthenticationServerInfo.Index)
                        End If
                    Next
                End If

                For idx As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList(idx)
                    ' Only boxes whose attribute is "Private" are sent; other boxes are skipped
                    ' without logging.
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim iIndex As Int16
                        ' A box whose ServerName matches no entered server omits the ServerIndex
                        ' element entirely instead of sending a default. In both branches the
                        ' creator name is XML-escaped because it goes into element text, while
                        ' AuthKey, LockKey and BoxID are inserted as they are.
                        If ServerIndexTable.Contains(oBoxInfo.ServerName) Then
                            iIndex = Convert.ToInt16(ServerIndexTable(oBoxInfo.ServerName))
                            request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                      m_AuthKey, _
                                                      m_LockKey, _
                                                      System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                      String.Format("<ServerIndex>{0}</ServerIndex>", iIndex.ToString), _
                                                      oBoxInfo.BoxID)
                        Else
                            request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                      m_AuthKey, _
                                                      m_LockKey, _
                                                      System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                      "", _
                                                      oBoxInfo.BoxID)
                        End If

                        ' Request and response are both logged. The response is kept in
                        ' m_Response, so it always holds the last box's reply, successful or not.
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", request)
                        response = m_Req.Request("AppReqChangeUserBoxOwner", timeout, interval, request)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", response)
                        m_Response = response
                        ' A non-Ack reply stores the fault in m_Fault and logs a failure for this
                        ' box. It then either aborts with False or, when CanContinueBoxChange
                        ' allows, moves to the next box with the result still True.
                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName) '20060711formatter追加
                            If Not CanContinueBoxChange Then
                                Return False
                            End If
                            Continue For '次のBox設定へ
                        End If
                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName) '20060711formatter追加
                    End If
                Next
            Catch ex As Exception
                ' An exception ends the loop early. Boxes already changed stay changed, and only a
                ' generic Exception entry is logged.
                ChangeBoxTypeToPrivate = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception") '20060711formatter追加

            End Try

        End Function
        ''' <summary>
        ''' 一部のbox設定の書き込みを行います
        ''' </summary>
        ''' <param name="oUserBoxList">グループ属性の boxたち</param>
        ''' <returns>False:失敗 True:成功</returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim timeout As Integer = 0
            Dim interval As Integer = 1000
            ' The result follows the same rules as ChangeBoxTypeToPrivate: True unless a refused
            ' change cannot be continued past or an exception occurs.
            ChangeBoxTypeToGroup = True
            Dim request As String
            Dim response As String
            Try
                For idx As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList(idx)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' For each "Group" box the new owner has UserType Track. TrackID is used
                        ' as both UserName and TrackID, and ServerIndex is fixed at 1 whatever the
                        ' box's server.
                        request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                    m_AuthKey, _
                                                    m_LockKey, _
                                                    oBoxInfo.TrackID, _
                                                    oBoxInfo.TrackID, _
                                                    oBoxInfo.BoxID)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", request)
                        response = m_Req.Request("AppReqChangeUserBoxOwner", timeout, interval, request)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", response)
                        m_Response = response
                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            ' Log entries for this method use the label
                            ' ChangeBoxTypeToPrivate_Group in the failure, success and exception
                            ' cases.
                            log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID) '20060711formatter追加
                            If Not CanContinueBoxChange Then
                                Return False
                            End If
                            Continue For '次のBox設定へ
                        End If
                        log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID) '20060711formatter追加
                    End If
                Next
            Catch ex As Exception
                ChangeBoxTypeToGroup = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception") '20060711formatter追加

            End Try

        End Function

        ''' <summary>
        ''' Execute and WriteAuthDataforSuperRestore read m_targetDevice, so this property must be
        ''' set before Execute. Both accessors go through CDevice.Copy rather than handing the field
        ''' across, and a Nothing value makes the setter throw.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice.Copy()
            End Get
            Set(ByVal Value As CDevice)
                m_targetDevice = Value.Copy()
            End Set
        End Property

        ''' <summary>
        ''' Execute reads AdminInfo, OpenApiInfo and IsLoadFunction from this value. It may replace
        ''' m_DeviceManagementInfo with dialog-edited data, which this getter then returns.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo.Copy()
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value.Copy()
            End Set
        End Property
        Public Sub Execute() Implements IComExecutable.Execute
            Dim todo_status As EAuditLogStatus

            ' Sequence classの制御部分用イベント（基本的にGUI制御用）
            RaiseEvent OnProgress(10)
            ' GUI制御のためにシーケンスを進める旨のイベントを発行する
            '20060119 enlog interface定義
            RaiseEvent NextProgress(10)

            ' Before anything is sent, DeviceDataB01 and DeviceData are saved as the before and
            ' after snapshots. DeviceData is then overwritten with a copy of DeviceDataB02, so the
            ' later reads of DeviceData in WriteAuthDataforSuperRestore see the B02 values.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

            ' LastError is reset here so that the finally block can tell a failure from success.
            ' Each failing exit below sets it before returning.
            LastError = ESDKLIBERROR.NO_ERROR

            Try
                ' すべてのフロント機種にかぶさる処理部分
                myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                ' When the admin password is not saved, the user is asked for it before
                ' connecting. Invoke runs the dialog on the form's thread and blocks until
                ' ShowDialog returns, so myDialogResult is already set when it is tested next.
                If (Not m_DeviceManagementInfo.AdminInfo.SavePassword) Then
                    ' 管理者パスワードダイアログ
                    Me.frmAdminPasswordInputView = New AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                    '2005-08-21 witout parent cant show modallydialog 
                    Me.progressSuspend()

                    ' 20060510 無いので新設
                    m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))


                    ' Cancel ends the run with USER_CANCEL. The finally block still calls
                    ' ExitDeviceLock and Logout, even though no connection has been made yet.
                    If myDialogResult = DialogResult.Cancel Then
                        Me.progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        '2005-08-05
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If

                    Me.progressResume()

                End If

                ' A failed Connect is retried only when the fault detail is PasswordMismatch. In
                ' that case the communication setting dialog collects new OpenAPI credentials and
                ' Connect is tried once more. Any other fault ends with CONNECT, which is written
                ' to m_LastError directly.
                If (Not Connect(m_DeviceManagementInfo)) Then
                    If (COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails)) Then

                        ' ユーザアカウント入力
                        Me.frmCommunicationSetting = New FCommunicationSetting
                        Me.myDialogResult = Windows.Forms.DialogResult.None
                        Me.frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo

                        '2005-08-21 witout parent cant show modallydialog 
                        Me.progressSuspend()

                        'CP@ 2005-11-01
                        'この場合こうしないと親が見つからない
                        m_Parent.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))

                        If (myDialogResult = DialogResult.Cancel) Then
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return
                        Else
                            Me.progressResume()
                            ' 入力されたユーザ情報をセット
                            m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                        End If

                        ' This is the second and last Connect attempt. Whether it fails or
                        ' succeeds, the OpenAPI user name and password are blanked when
                        ' SaveOpenApiUserPassword is off, so unsaved credentials do not stay in
                        ' m_DeviceManagementInfo.
                        If (Not Connect(m_DeviceManagementInfo)) Then
                            ' パスワードが外部保存がOFFならクリアする
                            If (Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword) Then

                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                            LastError = ESDKLIBERROR.CONNECT

                            Return
                        End If
                        ' パスワードが外部保存がOFFならクリアする   
                        If (Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword) Then

                            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If

                    Else

                        m_LastError = ESDKLIBERROR.CONNECT
                        Return

                    End If
                End If

                ' A failed Login brings up the admin password dialog once and tries again. A
                ' second failure ends the run with LOGIN.
                If (Not Login()) Then

                    ' 管理者パスワードダイアログ
                    Me.frmAdminPasswordInputView = New AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                    '2005-08-21 witout parent cant show modallydialog 
                    Me.progressSuspend()

                    ' 20060510 無いので新設
                    m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))


                    If myDialogResult = DialogResult.Cancel Then
                        Me.progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        '2005-08-05
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo

                    End If
                    Me.progressResume()

                    '2007-02-07 再度Loginに入る
                    If (Not Login()) Then
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Return
                    End If
                End If
                ' AFTER_LOGIN_WAIT is a Thread.Sleep pause in milliseconds that is skipped when
                ' zero. The same wait follows the unlock and the logout in the finally block.
                If (AFTER_LOGIN_WAIT <> 0) Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' Supported functions are read before locking. When this step fails,
                ' ExitDeviceLock is still called in the finally block.
                If (Not GetDeviceInfo_SupportFunction()) Then

                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Return

                End If

                ' The lock entered here is paired with the ExitDeviceLock call in the finally
                ' block, which runs on every later exit.
                If (Not EnterDeviceLock()) Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Return
                End If

                If (Not GetAuditLogStatus(todo_status)) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Return

                End If

                ' A full audit log stops the run with an error message and UNKNOWN. A nearly full
                ' log asks the user: No ends with USER_CANCEL and Yes continues. Each message box
                ' is framed by progressSuspend and progressResume, like the dialogs.
                If (todo_status = EAuditLogStatus.Full) Then
                    Dim msgbx_super As CMessageBox = New CMessageBox
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.UNKNOWN
                    m_result = False
                    Return
                ElseIf (todo_status = EAuditLogStatus.NearFull) Then
                    Dim msgbx_super As CMessageBox = New CMessageBox
                    progressSuspend()
                    If (CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        m_result = False
                        Return
                    End If
                    progressResume()
                End If

                ' The authentication write happens only when EralySetting is loaded; otherwise the
                ' run succeeds with nothing written. m_targetDevice is passed as _Device, so the
                ' method reads the B02 data installed above.
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.EralySetting) Then
                    RaiseEvent OnProgress(20)

                    ' WriteAuthDataforSuperRestore has already set LastError on every failing
                    ' path, so only m_result is set here.
                    If (Not WriteAuthDataforSuperRestore(m_targetDevice)) Then
                        m_result = False
                        Return
                    End If
                    RaiseEvent OnProgress(95)

                    ' GetAuthData rereads the data after writing. When it fails, this method
                    ' returns without setting any LastError of its own.
                    If (Not GetAuthData()) Then
                        m_result = False
                        Return
                    End If
                End If
                ' m_result becomes True only here. Early returns leave it unchanged, and its
                ' starting value is the field default False.
                m_result = True

            Catch ex As Exception

                ' Any exception in the steps above is reported as UNKNOWN, replacing whatever
                ' specific code was set before.
                LastError = ESDKLIBERROR.UNKNOWN
                Return
            Finally
                ' Cleanup runs on every exit, including early returns and cancels. First, device
                ' error detail is fetched when LastError is not NO_ERROR. Then the device is
                ' unlocked, the wait runs, the status is read, the session is logged out, and the
                ' wait runs again. The footer follows, chosen by LastError, and then the logger is
                ' closed. Exceptions during cleanup are swallowed, and TaskEnd is raised in the
                ' inner Finally so listeners are told even when cleanup throws.
                Try
                    '基本的にLastErrorを設定してからシーケンスより離脱すること。
                    If Not LastError = ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError() ' 20100614 SaveBackupで失敗してもデバイスエラーログを取ってくるプロセスが動いていなかったので新設
                    End If
                    ExitDeviceLock()
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    GetDeviceStatus()
                    Logout()
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    Try
                        ' An error on close is ignored. myLogger is not cleared, so LogFileName
                        ' still returns its FileName afterwards.
                        myLogger.Close()
                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                Finally
                    RaiseEvent TaskEnd()
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Raises PauseProgress(False) and then disables the parent form on its own thread.
        ''' progressResume reverses these steps in the opposite order. Every suspend in Execute is
        ''' matched by a resume on both the cancel and the continue path.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)

            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), _
                                New Object() {False})
        End Sub
        Private Sub progressResume()
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), _
               New Object() {True})

            RaiseEvent PauseProgress(True)
        End Sub
        ''' <summary>
        ''' True only when the last Execute reached the end of its Try block.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get
        End Property

        ''' <summary>
        ''' The fault code string is converted with CInt, so a non-numeric faultcode throws
        ''' InvalidCastException. The setter stores the number as decimal text.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(m_Fault.faultcode)

            End Get
            Set(ByVal Value As Integer)

                m_Fault.faultcode = CStr(Value)

            End Set
        End Property
        ''' <summary>
        ''' Reads and writes m_LastError, the same field that Execute sets directly when a connect
        ''' failure is not a password mismatch.
        ''' </summary>
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property
        ''' <summary>
        ''' Exposes the fault string that Connect and the box change requests leave in m_Fault.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns "" when there is no logger; otherwise it returns the name of the file opened in
        ''' the constructor.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If

            End Get
        End Property

        ' GUI制御のためにシーケンスを進める旨のイベントを発行する
        '20060119 enlog interface定義
        Public Event NextProgress(ByVal _progressSingleSequence As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' Every dialog, message box and enable toggle in Execute goes through this form and its
        ''' Invoke, so it must be set before Execute.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        Public Event PauseProgress(ByVal IsMonitorThreadPause As Boolean) Implements IComExecutable.PauseProgress

        ' 処理の成功、失敗にかかわわらず発行するユーザー通知用イベント
        Public Event TaskEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Called only through m_Parent.Invoke with a RestoreDelegate, so Enabled is changed on the
        ''' form's thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        'CP@ 2005-11-01
        'オーナー指定ダイアログ表示用
        Private Sub showAdminPasswordInputView()
            ' Runs on the form's thread through Invoke and passes m_Parent as the owner, so the
            ' dialog is modal to it. The result goes to myDialogResult for Execute to read after
            ' Invoke returns.
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
        End Sub
        'CP@ 2005-11-01
        'オーナー指定ダイアログ表示用
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
        End Sub

#Region "Backupモード"
#Region "SuperRestore"

        ''' <summary>
        ''' m_result backs ExecuteResult, and m_Parent is the owner form used by every Invoke.
        ''' </summary>
        Private m_result As Boolean
        Private m_Parent As System.Windows.Forms.Form

#End Region
#End Region


#Region "メソッド"
        '２００５－０６－２１
        Private myDialogResult As System.Windows.Forms.DialogResult
        ''' <summary>
        ''' Execute creates a new dialog form for each prompt and keeps it here, so that the
        ''' parameterless helpers called through Invoke can reach it. myDialogResult is reset to
        ''' None before each dialog is shown.
        ''' </summary>
        Private frmAdminPasswordInputView As AdminPasswordInputView
        Private frmCommunicationSetting As FCommunicationSetting
#End Region


        '２００５－０８－１５
        ' 設定-> 各シーケンス待ち合わせ
        ' 各シーケンスと連絡を取り合うためのもの
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ' private member
        ''' <summary>
        ''' Boxデータを消去するさい、public/privateboxを消すか　20060901
        ''' </summary>
        ''' <remarks></remarks>
        Dim myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' Sets only myBoxDeleteOption, whose starting value is E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal Value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property

        ''' <summary>
        ''' RestoreDelegate matches ParentEnable, and showMessageDelegate matches the parameterless
        ''' dialog helpers, for use with m_Parent.Invoke.
        ''' </summary>
        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        Public Delegate Sub showMessageDelegate()

    End Class

End Namespace
