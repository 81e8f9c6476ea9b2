' Rewrites a device's authentication setup through the SDK and reports progress and errors to a
' calling form. Execute connects, logs in, reads supported functions and locks the device,
' prompting on the parent form's UI thread when a password is missing or rejected. When the
' user-auth function is loaded, it calls WriteAuthDataforSuperRestore and then GetAuthData.
' WriteAuthDataforSuperRestore applies auth settings, the public user, tracks and counters, group
' box owners, then users, counters, card or biometric data and private box owners, stopping at the
' first failure with LastError set. Device, DeviceManagementInfo and Parent must be set before
' Execute. Execute's Finally block always attempts unlock, logout, disconnect and the log footer,
' and then raises TaskEnd.
Imports System.Threading
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV31.Converter.Dc
Imports DRADEVIO.bt.psa.v3.DataConvertV31
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace ComSequence
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "定数・変数"

        ''' <summary>
        ''' The base constructor has already opened a logger; it is closed and replaced so that this
        ''' sequence writes to the caller-supplied log file name instead.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)
            MyBase.myLogger.Close()
            MyBase.myLogger = Nothing
            MyBase.myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)
        End Sub

        ''' <summary>
        ''' Set to True only when Execute reaches the end of its Try block; exit paths that do not
        ''' assign it (cancel, connect failure, exceptions) leave it unchanged. ExecuteResult
        ''' returns it.
        ''' </summary>
        Private m_result As Boolean

        ''' <summary>
        ''' Form whose UI thread runs the dialogs and the enable/disable calls through Invoke;
        ''' Execute needs it whenever a password prompt or progress pause occurs.
        ''' </summary>
        Private m_Parent As Form

#End Region
        ''' <summary>
        ''' Carries Execute's coarse Integer milestones (10, 20, 95), separate from NextProgress,
        ''' which carries the Double steps raised while writing.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>リストア処理を実施する</summary>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean

            ''対象デバイスに既に登録されているユーザー情報
            Dim RegisteredUser As CUserInfoCollection
            ''対象デバイスに既に登録されているユーザー情報
            Dim RegisteredPublicUserSetting As CUserInfo
            ''対象デバイスに既に登録されているトラック情報
            Dim RegisteredTrackInfo As CTrackInfoCollection
            Dim isServerLogin As Boolean

            '対象デバイスに既に登録されているユーザー情報
            RegisteredUser = Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            ''対象デバイスに既に登録されているユーザー情報
            RegisteredPublicUserSetting = Converter.CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            '対象デバイスに既に登録されているトラック情報
            RegisteredTrackInfo = Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            ''認証ON/OFF設定
            If SetAuthPermanentSetting(_Device) = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ''パブリックユーザー設定
            If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then
                If (Me.RegistPublicUserSetting(RegisteredPublicUserSetting) = False) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            ' False when the stored auth mode is a server type, True otherwise; the value is
            ' handed to RegistUserAuthSetting.
            isServerLogin = True
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()) Then
                isServerLogin = False
            End If

            '30%
            Dim result2 As Boolean
            Dim result3 As Boolean
            RaiseEvent NextProgress(30)
            'トラック関連
            If (Me.isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True) Then
                'トラック全削除
                If (Me.DeleteTrackAll() = False) Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                'トラック認証設定
                If (Me.RegistTrackSetting(RegisteredTrackInfo) = False) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                '40%
                ''トラックカウンタ登録
                RaiseEvent NextProgress(40)
                If (Me.SetTrackCounter(RegisteredTrackInfo) = False) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' A failure here is reported as BOX_CHANGE_OWNER, not as a track error, so callers
                ' can tell box problems from track problems.
                result2 = Me.ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If result2 = False Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            'For check userauth is on currently before start to functional
            If (Me.isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True) Then
                ''ユーザー全削除
                If (Me.DeleteUserAll() = False) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                RaiseEvent NextProgress(60)
                'ユーザー設定
                If (Me.RegistUserAuthSetting(RegisteredUser, isServerLogin) = False) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                'ユーザーカウンタ登録
                RaiseEvent NextProgress(80)

                If (Me.SetUserCounter(RegisteredUser) = False) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                'AuthDataありの時に書き込む
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") _
                    OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    result3 = SetUserAuthData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                    If result3 = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                '90%
                RaiseEvent NextProgress(90)
                ' result3 is reused here; a failure gives BOX_CHANGE_OWNER rather than
                ' SET_USERAUTH_DATA.
                result3 = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList _
                                                , m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                If result3 = False Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' For each box whose Attribute is "Private", this sends Change_Box_Owner with user type
        ''' USER and the box creator's user name. It stops at the first box whose errno is not 1 and
        ''' copies that errno into LastSdkError. An empty list or a list with no Private box returns
        ''' True. oUserInfoCollection is not read.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As Device.Box.CUserBoxList, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
            Dim result As Boolean = True
            Dim ret As Integer
            Dim errno As Integer
            Dim UserName As String
            Dim inp As cChangeBoxOwnerIPData
            Dim outp As cChangeBoxOwnerOPData

            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim boxinfo As Device.Box.CBoxInfo

                boxinfo = oUserBoxList.Item(i)
                If boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    UserName = boxinfo.CreateInf.UserName

                    inp = New cChangeBoxOwnerIPData
                    inp.BoxType = eComBoxType.USER_BOX
                    ' Convert.ToInt64 throws on a non-numeric BoxID; the exception reaches
                    ' Execute's Catch, which sets LastError to UNKNOWN.
                    inp.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(boxinfo.BoxID)
                    inp.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.USER
                    inp.NewBoxOwnerInf.OwnerInf.UserName = UserName
                    ' ServerIndex and TrackID are fixed at 1 for user-owned boxes.
                    inp.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    inp.NewBoxOwnerInf.OwnerInf.TrackID = 1

                    outp = New cChangeBoxOwnerOPData
                    Me.myLogger.XmlLog("ChangeBoxTypeToPrivate_In", CSdkSequence.XmlSerializeToString(inp))
                    ret = Me.m_sdk.Change_Box_Owner(inp, outp, errno)
                    Me.myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", CSdkSequence.XmlSerializeToString(outp))
                    ' Success is judged by errno equal to 1, the same value Execute seeds
                    ' LastSdkError with; the call's return value is not tested.
                    If errno <> 1 Then
                        MyBase.LastSdkError = errno
                        result = False
                        Me.log("ChangeBoxTypeToPrivate", False, boxinfo.BoxID, UserName)
                        Exit For
                    Else
                        Me.log("ChangeBoxTypeToPrivate", True, boxinfo.BoxID, UserName)
                    End If
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' Same loop as ChangeBoxTypeToPrivate, but it handles boxes with Attribute "Group" and
        ''' makes each one owned by a group. Both UserName and TrackID come from the box's TrackID,
        ''' so a box with TrackID "5" gets UserName "5" and TrackID 5.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            Dim result As Boolean = True
            Dim ret As Integer
            Dim errno As Integer
            Dim UserName As String
            Dim inp As cChangeBoxOwnerIPData
            Dim outp As cChangeBoxOwnerOPData

            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim boxinfo As Device.Box.CBoxInfo

                boxinfo = oUserBoxList.Item(i)
                If boxinfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    ' UserName is used only in the log lines; the request's owner name is the
                    ' TrackID.
                    UserName = boxinfo.CreateInf.UserName

                    inp = New cChangeBoxOwnerIPData
                    inp.BoxType = eComBoxType.USER_BOX
                    inp.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(boxinfo.BoxID)
                    inp.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.GROUP
                    inp.NewBoxOwnerInf.OwnerInf.UserName = boxinfo.TrackID
                    inp.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    ' A non-numeric TrackID makes Convert.ToInt64 throw, which ends in Execute's
                    ' Catch with UNKNOWN.
                    inp.NewBoxOwnerInf.OwnerInf.TrackID = Convert.ToInt64(boxinfo.TrackID)

                    outp = New cChangeBoxOwnerOPData
                    ' Logged under the same "ChangeBoxTypeToPrivate" labels as the private
                    ' variant, so the log does not tell group and private reassignments apart.
                    Me.myLogger.XmlLog("ChangeBoxTypeToPrivate_In", CSdkSequence.XmlSerializeToString(inp))
                    ret = Me.m_sdk.Change_Box_Owner(inp, outp, errno)
                    Me.myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", CSdkSequence.XmlSerializeToString(outp))
                    If errno <> 1 Then
                        MyBase.LastSdkError = errno
                        result = False
                        Me.log("ChangeBoxTypeToPrivate", False, boxinfo.BoxID, UserName)
                        Exit For
                    Else
                        Me.log("ChangeBoxTypeToPrivate", True, boxinfo.BoxID, UserName)
                    End If
                End If
            Next

            Return result
        End Function


        ''' <summary>リストアするデバイス</summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice.Copy()
            End Get
            Set(ByVal value As CDevice)
                m_targetDevice = value.Copy()
            End Set
        End Property

        ''' <summary>FunctionManagementInfo</summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo

            Get
                Return m_DeviceManagementInfo.Copy()
            End Get

            Set(ByVal value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value.Copy()
            End Set

        End Property

#Region "Main methods"
        ''' <summary>再設定</summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ''---進捗率
            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10)

            Dim e1 As Exception
            Dim e2 As Exception
            Dim e3 As Exception

            ' Before holds B01 and After holds the current DeviceData, captured before DeviceData
            ' is overwritten with a Copy of B02 for the steps that follow.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

            ' Resets the error state for this run; an SDK value of 1 matches the success errno
            ' that the box-owner calls test.
            Me.LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            Try
                ' start write log
                Me.myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                ' start login to MFP
                If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        'Job Cancel
                        LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        ' Exit Sub here still runs the Finally block, which attempts unlock,
                        ' logout and disconnect and logs the run with the error footer, because
                        ' USER_CANCEL is not NO_ERROR.
                        Exit Sub
                        Exit Try
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    progressResume()
                End If

                ' login
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    GetLastOpenApiError()
                    If COapError.PasswordMismatch.Equals(MyBase.LastOapError_ErrorDetails) Then
                        ' Show PW input dialog
                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = Windows.Forms.DialogResult.None
                        ' set default value
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            ' The user pushed cancel button
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Exit Try
                        Else
                            progressResume()
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                            If Not Me.Connect(m_DeviceManagementInfo) Then
                                '終了処理
                                If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                                End If
                                LastError = ESDKLIBERROR.CONNECT
                                Exit Try
                            End If
                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Exit Try
                    End If
                End If

                ' login
                If Not Me.Login(m_DeviceManagementInfo) Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        'Job Cancel
                        LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                        Exit Try
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    progressResume()

                    ' login
                    If Not Me.Login(m_DeviceManagementInfo) Then
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Exit Sub
                        Exit Try
                    End If
                End If

                ' When nonzero, AFTER_LOGIN_WAIT is a pause in milliseconds, as Thread.Sleep
                ' takes; the same wait separates the teardown calls in Finally.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                If Not GetSupportFunction() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub
                    Exit Try
                End If

                '' device lock
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Exit Try
                End If

                ' When USER_AUTH is not a loaded function, nothing is written and m_result still
                ' becomes True after login, lock and logout.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.USER_AUTH) Then
                    RaiseEvent OnProgress(20)
                    If WriteAuthDataforSuperRestore(m_targetDevice) = False Then
                        m_result = False
                        Exit Try
                    End If
                    'Input Progress 95
                    RaiseEvent OnProgress(95)

                    ' GetAuthData must also succeed after the write for the run to count as
                    ' successful.
                    If GetAuthData() = False Then
                        m_result = False
                        Exit Try
                    End If
                End If
                m_result = True
                Return
            Catch e1
                LastError = ESDKLIBERROR.UNKNOWN
            Finally
                Try
                    ' The OpenAPI error detail is fetched only when an error has already been
                    ' recorded, including USER_CANCEL.
                    If MyBase.LastError <> ESDKLIBERROR.NO_ERROR Then
                        Me.GetLastOpenApiError()
                    End If
                    Me.ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Me.Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Me.DisConnect()

                    ' The footer depends only on LastError, so a run ended by an exception or a
                    ' cancel is logged as an error.
                    If MyBase.LastError = ESDKLIBERROR.NO_ERROR Then
                        Me.myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        Me.myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    Try
                        Me.myLogger.Close()
                    Catch e2
                    End Try
                Catch e3
                Finally
                    RaiseEvent TaskEnd()
                End Try
            End Try
        End Sub
        ''' <summary>
        ''' Pauses progress first and then disables the parent on the UI thread; progressResume
        ''' re-enables it first and then resumes progress, the reverse order.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub
        Private Sub progressResume()
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub
        ''' <param name="IsEnable">親画面の活性、非活性</param>
        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        ''' <summary>指定メソッドをメインスレッドでCallさせる為の代理人</summary>
        Public Delegate Sub showMessageDelegate()
#End Region

        ''' <summary>
        ''' Reflects m_result as Execute left it.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get
        End Property

#Region "シーケンス処理で発生したエラーを取得"
        ''' <summary>シーケンス処理で発生したエラー</summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property
#End Region

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                m_LastSdkError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastOpenApiError
            End Get
            Set(ByVal value As String)
                m_LastOpenApiError = value
            End Set
        End Property

        ''' <summary>ログファイル名称の取得</summary>
        ''' <value>(read only)</value>
        ''' <returns>ログファイル名称</returns>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName

            Get
                ' Returns an empty name once the logger reference has been cleared.
                If MyBase.myLogger Is Nothing Then
                    Return ""
                End If
                Return MyBase.myLogger.FileName
            End Get

        End Property
        ''' <summary>
        ''' Raised with 10 at the start of Execute and 30, 40, 60, 80 and 90 during the write;
        ''' branches that are skipped raise none of their values.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent

            Get
                Return m_Parent
            End Get

            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set

        End Property

        Public Event PauseProgress(ByVal isCountinue As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Although it is declared Private, it implements the interface's TakEnd, so subscribers
        ''' through IComExecutable receive it.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        ''' <summary>
        ''' Runs through Invoke only; the modal result is stored for Execute to read after Invoke
        ''' returns.
        ''' </summary>
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
        End Sub

        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
        End Sub

        ''' <summary>
        ''' Reset to None before each dialog so that a Cancel left over from an earlier prompt is
        ''' not read again.
        ''' </summary>
        Private myDialogResult As System.Windows.Forms.DialogResult
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        Private frmCommunicationSetting As Gui.FCommunicationSetting
    End Class
End Namespace
