' Performs a super restore of authentication settings, tracks, users and box ownership onto a
' device from the device's B02 data. Execute drives the whole sequence. It connects and logs in,
' retrying once after a dialog when needed, then reads support functions, takes the device lock
' and checks audit-log capacity. When the user-auth function is loaded, it calls
' WriteAuthDataforSuperRestore, which calls the two box-owner methods, and then reads the auth
' data back. Every modal dialog and every enable change of the parent form is marshalled through
' m_Parent.Invoke, so Parent, Device and DeviceManagementInfo must be set before Execute. State
' shared with CSdkSequence (m_targetDevice, m_Fault, LastError, m_AuthKey, m_LockKey) carries
' results between the steps.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV422.ComSequence

    ''' <summary>
    ''' The sequence is driven through IComExecutable. Results are read afterwards from
    ''' ExecuteResult, LastErrorInfo and the fault-backed error properties.
    ''' </summary>
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Defaults to False and is set to True only when Execute reaches the end of its Try block.
        ''' Cancels and failures leave it False.
        ''' </summary>
        Private m_result As Boolean
        ''' <summary>
        ''' The owning form. Dialogs are shown on its thread through Invoke, and it is disabled
        ''' while a dialog is open.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' Execute raises OnProgress with coarse steps of 10, 20 and 95. NextProgress carries finer
        ''' steps: 10 from Execute, and 30 to 90 from WriteAuthDataforSuperRestore.
        ''' </summary>
        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
        Public Event OnProgress As OnProgressEventHandler


#Region "コンストラクタ"

        ''' <summary>
        ''' The base constructor's logger is closed and replaced by a file logger, so this sequence
        ''' logs to the caller-chosen file name.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)
            myLogger.Close()
            myLogger = Nothing
            myLogger = New DRADEVIO.bt.psa.v4.SdkLibV422.Logger.CFileLogger(_LogFolder, _LogFileName)
        End Sub

#End Region

#Region "セットされたSuperRestoreデータの書き込み処理を行う"
        '************************************************************************
        '	セットされたSuperRestoreデータの書き込み処理を行う
        '	引　数：_Device   デバイスデータ
        '	戻り値：
        '************************************************************************
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As Boolean
            ' The user, public-user and track data are taken from m_targetDevice before anything
            ' is written. The on/off checks below read _Device instead, and Execute passes
            ' m_targetDevice, so both refer to the same object there.
            Dim GetAuthInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection = _
                Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            Dim GetPublicUserSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo = _
                Converter.CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            Dim GetTrackinf As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection = _
                Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            'Write data
            'Auth Setting
            If Not WriteAuthentication() Then
                ' The auth setting is written first. Each later failure returns at once with its
                ' own LastError, and the writes that already succeeded stay on the device.
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ' The public user is written only when the restored auth setting has public use
            ' switched on.
            If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                If Not WritePublicUser() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            Dim Result As Boolean = True

            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                Result = False
            End If

            ' Progress of 30 means the auth setting and the public user have been written.
            RaiseEvent NextProgress(30)

            ' Under track management, all existing tracks are deleted and the saved ones
            ' registered before counters are set. Group boxes are re-owned only after that, since
            ' each owner request names a track ID.
            If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                'Delete user/Trackdata
                If Not DeleteTrackAll() Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                '-----Set group data-----
                If Not RegistTrackSetting(GetTrackinf) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(40)

                ' A counter failure reports the same SET_TRACK error as a registration failure.
                If Not SetTrackCounter(GetTrackinf) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                '-----Change MFP group box type to new group-----
                Result = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If Not Result Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            ' Under user authentication, all users are deleted, the saved users are registered
            ' with the restored auth mode and their counters are set. Private boxes are re-owned
            ' last.
            If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                '-----Delete user/Trackdata-----
                If Not DeleteUserAll() Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                RaiseEvent NextProgress(60)

                '-----Set user data-----
                If Not RegistUserAuthSetting(GetAuthInfo, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                RaiseEvent NextProgress(80)

                If Not SetUserCounter(GetAuthInfo) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' The extra per-user auth data is written only when the device auth method is
                ' exactly "BiometricAuth" or "CardAuth". This is a case-sensitive String.Equals
                ' comparison, so any other method skips this step.
                If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
                    Result = WriteUserAuthData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                    If Not Result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                ' Private boxes are re-owned after the users exist again, because each request
                ' names the box creator as the new owner.
                Result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                If Not Result Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            ' When neither track management nor user authentication is on, only the auth setting
            ' and possibly the public user were written.
            Return True
        End Function
#End Region

#Region "Change the login style of Safety box（新規PC->MFP）"
        ''' <summary>
        ''' Sends one AppReqChangeUserBoxOwner request for each box whose attribute is exactly
        ''' "Private". The new owner is a User named after the box creator, with ServerIndex 1 and
        ''' TrackID 1. Returns False on an exception, or when a box is rejected and
        ''' CanContinueBoxChange is False.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As Device.Box.CUserBoxList, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
            Dim delim As Integer = 0
            ' delim and timeout are passed unchanged to m_Req.Request for every box in the loop.
            Dim timeout As Integer = 1000
            Dim bReturn As Boolean = True

            Try

                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim bi As Device.Box.CBoxInfo = oUserBoxList(i)
                    If bi.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' The user name goes through SecurityElement.Escape so that characters
                        ' such as & or < cannot break the XML; for example, "A&B" is sent as
                        ' "A&amp;B". The auth key and lock key come from the login and device lock
                        ' obtained in Execute.
                        Dim SendMessage As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>",
                        m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(bi.CreateInf.UserName), bi.BoxID)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", SendMessage)
                        Dim ShowResponse As String = MyBase.m_Req.Request("AppReqChangeUserBoxOwner", delim, timeout, SendMessage)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", ShowResponse)
                        ' m_Response and m_Fault keep only the last request's outcome, so after
                        ' the loop they describe the final box tried.
                        MyBase.m_Response = ShowResponse
                        If Not (DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(ShowResponse, MyBase.m_MessageNamespace)) Then
                            MyBase.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(ShowResponse, MyBase.m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, bi.BoxID, bi.CreateInf.UserName)

                            ' A rejected box ends the whole pass only when CanContinueBoxChange is
                            ' False. Otherwise the loop goes on to the next box and the result
                            ' stays True.
                            If Not CanContinueBoxChange Then
                                bReturn = False
                                Exit For
                            End If

                        Else
                            log("ChangeBoxTypeToPrivate", True, bi.BoxID, bi.CreateInf.UserName)
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any exception, whether from the request, parsing or logging, ends the loop with
                ' False. "Exception" is logged in place of the box and user.
                bReturn = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return bReturn
        End Function
#End Region

#Region "Change the login style of Safety box（旧MFP->新MFP）"
        ''' <summary>
        ''' Does the same as ChangeBoxTypeToPrivate, but for boxes whose attribute is exactly
        ''' "Group". The owner type is Track, and the box's TrackID fills both UserName and TrackID,
        ''' so TrackID 5 produces
        ''' &lt;UserName&gt;5&lt;/UserName&gt;&lt;TrackID&gt;5&lt;/TrackID&gt;.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            Dim delim As Integer = 0
            Dim timeout As Integer = 1000
            Dim bReturn As Boolean = True

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim bi As Device.Box.CBoxInfo = oUserBoxList(i)
                    If bi.ComInf.BoxAttribute.Attribute = "Group" Then
                        Dim SendMessage As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>",
                         m_AuthKey, m_LockKey, bi.TrackID, bi.TrackID, bi.BoxID)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", SendMessage)
                        Dim ShowResponse As String = MyBase.m_Req.Request("AppReqChangeUserBoxOwner", delim, timeout, SendMessage)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", ShowResponse)
                        MyBase.m_Response = ShowResponse
                        If Not (DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(ShowResponse, MyBase.m_MessageNamespace)) Then
                            MyBase.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(ShowResponse, MyBase.m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, bi.BoxID, bi.TrackID)

                            If Not CanContinueBoxChange Then
                                bReturn = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, bi.BoxID, bi.TrackID)
                        End If
                    End If
                Next
            Catch ex As Exception
                bReturn = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return bReturn
        End Function
#End Region

        ''' <summary>
        ''' Both accessors copy, so later edits by the caller and by the sequence do not affect each
        ''' other. Setting Nothing throws at value.Copy.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice.Copy
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice)
                m_targetDevice = value.Copy
            End Set
        End Property

        ''' <summary>
        ''' Also copied both ways. Execute may replace or clear credentials in this data, and
        ''' callers see those changes only by reading the property again.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo.Copy
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value.Copy
            End Set
        End Property

        Public Sub Execute() Implements DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.IComExecutable.Execute
            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10)

            ' The B01 data is kept as the before image and the current data as the after image,
            ' and the B02 data becomes the working data to restore. The after image must be copied
            ' before DeviceData is overwritten on the next line.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
            ' Resetting the error lets the Finally block tell whether this run failed.
            LastError = ESDKLIBERROR.NO_ERROR

            Try
                'ログヘッダー出力
                myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                'プロセス開始

                '処理中止（操作が選択された場合X)
                If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                    ' When the admin password isn't saved, it is asked for before connecting.
                    ' Invoke blocks until the modal dialog closes, and its outcome comes back
                    ' through myDialogResult.
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    ' On cancel, the run ends with USER_CANCEL and m_result stays False.
                    ' progressResume runs on both branches so the form is always re-enabled.
                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    progressResume()
                End If
                'SDK の前処理

                If Not Connect(m_DeviceManagementInfo) Then
                    ' A password-mismatch fault opens the communication-setting dialog and retries
                    ' the connection once. Any other connect failure ends the run with CONNECT.
                    If ComSequence.COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return
                        Else
                            progressResume()
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                            If Not Connect(m_DeviceManagementInfo) Then
                                '詳しいエラーを取得するには、OpenAPIのエラーを使用
                                If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                    ' OpenAPI credentials that are not marked to be saved are
                                    ' cleared after the retry, whether it failed or succeeded.
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                                End If
                                LastError = ESDKLIBERROR.CONNECT
                                Return
                            End If
                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                        End If
                    Else
                        '詳しいエラーを取得するには、OpenAPIのエラーを使用
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return
                    End If

                End If

                ' A failed login also gets one admin-password prompt and one retry. A second
                ' failure ends the run with LOGIN.
                If Not Login() Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo ' Checked the change of admin password of DeviceInfo.
                    End If
                    progressResume()
                    If Not Login() Then
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Return
                    End If
                End If

                '*** ログイン後のウェイト処理 ***
                If AFTER_LOGIN_WAIT <> 0 Then
                    ' The same AFTER_LOGIN_WAIT pause is used after login, after the device lock
                    ' is released and after logout. A value of 0 skips all three.
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'サポートファンクションの取得
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Return
                End If


                '排他制御
                If Not EnterDeviceLock() Then
                    ' The lock is taken only after support functions are read. ExitDeviceLock in
                    ' the Finally block runs on every path, including those that end before the
                    ' lock is taken.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Exit Sub
                End If

                '#Region "監査ログの空き容量を取得"
                Dim status As EAuditLogStatus
                ' A status that can't be read is reported as GET_SUPPORTFUNCTION. Full stops the
                ' run with an error dialog. NearFull asks the user and stops on No. Any other
                ' status proceeds.
                If Not GetAuditLogStatus(status) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub
                Else
                    If status = EAuditLogStatus.Full Then
                        Dim frmsmallMessageBox As Gui.Utility.CMessageBox = New Gui.Utility.CMessageBox()
                        progressSuspend()
                        Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                        progressResume()
                        LastError = ESDKLIBERROR.UNKNOWN
                        m_result = False
                        Exit Sub
                    ElseIf status = EAuditLogStatus.NearFull Then
                        Dim frmMessageBox As Gui.Utility.CMessageBox = New Gui.Utility.CMessageBox()
                        progressSuspend()
                        If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                            'キャンセル時
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            m_result = False
                            Exit Sub
                        End If
                        progressResume()

                    End If
                End If
                '#End Region

                '認証データの設定（書き込み処理）
                'ユーザ認証ライセンスチェック
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.USERAUTH) Then

                    ' Authentication data is written only when the user-auth function is loaded.
                    ' Otherwise the run finishes with m_result True and nothing written.
                    RaiseEvent OnProgress(20)

                    '認証情報の書込み
                    If Not WriteAuthDataforSuperRestore(m_targetDevice) Then
                        m_result = False
                        Return
                    End If

                    '認証情報の読み込み
                    RaiseEvent OnProgress(95)
                    ' Auth data is read back only after every write has finished, so what is read
                    ' is the restored state.
                    If Not GetAuthData() Then   ' 読込みは最後に行う
                        m_result = False
                        Return
                    End If
                End If

                ' An exception skips this line, so m_result stays False and the Catch block sets
                ' the UNKNOWN error.
                m_result = True

            Catch ex As Exception
                '例外発生
                LastError = ESDKLIBERROR.UNKNOWN
            Finally
                Try
                    ' The OpenAPI error detail is fetched before the lock is released and the
                    ' session logged out.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    GetDeviceStatus()

                    'ログアウト
                    Logout()

                    '*** ログアウト後のウェイト処理 ***
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '完了したとき
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    ' Close is guarded separately, and the outer Catch swallows every cleanup
                    ' failure. The inner Finally raises TakEnd on every exit path, including the
                    ' early Returns.
                    Try
                        myLogger.Close()
                    Catch ex As Exception
                        '例外発生時の処理
                    End Try
                Catch ex As Exception
                    '例外発生時の処理
                Finally
                    RaiseEvent TakEnd()
                End Try
            End Try

        End Sub

        ''' <summary>
        ''' Pauses progress and then disables the parent on its own thread; progressResume undoes
        ''' these in reverse order. Each call is paired with progressResume on every branch, or the
        ''' form would stay disabled.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        Private Sub progressResume()
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Meaningful only after Execute has returned.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes the fault code of the last fault stored in m_Fault.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property
        Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo

            Get
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string once no logger exists.
        ''' </summary>
        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        Public Event NextProgress(ByVal percentage As Double) Implements DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.IComExecutable.NextProgress

        Public Property Parent() As System.Windows.Forms.Form Implements DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        Public Event PauseProgress(ByVal isEnable As Boolean) Implements DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.IComExecutable.PauseProgress
        Public Event TakEnd() Implements DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.IComExecutable.TakEnd

        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Runs on the form's thread through Invoke, because a form's Enabled state must be changed
        ''' on that thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Public Delegate Sub showMessageDelegate()
        ''' <summary>
        ''' The dialog methods write this on the UI thread, and Execute reads it after Invoke
        ''' returns. It is reset to None before each dialog.
        ''' </summary>
        Private myDialogResult As System.Windows.Forms.DialogResult
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        ''' <summary>
        ''' Shown modally with the parent form as owner, so the parent stays blocked until the
        ''' dialog closes.
        ''' </summary>
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
        End Sub

        Private frmCommunicationSetting As Gui.FCommunicationSetting
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(Me.m_Parent)
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    End Class

End Namespace
