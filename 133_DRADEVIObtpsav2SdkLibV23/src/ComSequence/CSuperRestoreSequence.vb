' Runs a super restore against a device by replaying authentication data from the DeviceDataB02
' snapshot held in m_targetDevice. Execute connects, logs in, reads the supported functions and
' locks the device, asking on the parent form's thread for an admin password or communication
' settings when needed. If the SuperRestore function is loaded, it then calls
' WriteAuthDataforSuperRestore and GetAuthData. WriteAuthDataforSuperRestore rewrites tracks,
' users and private-box owners, stopping at the first failure with its own error code. While a
' dialog is open, progress is paused and the parent form is disabled. The Finally block unlocks,
' logs out, disconnects and closes the log, and the inner Finally raises TaskEnd on every exit
' path.
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Extension.validatedata

Namespace ComSequence
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "protected"
        ''' <summary>
        ''' メッセージ表示スレッド用delegate
        ''' </summary>
        ''' <remarks></remarks>
        Delegate Sub showMessageDelegate()
        ''' <summary>親Formの処理を禁止する</summary>
        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)

        '-----------------------
        '以下IComExecutable定義
        Private m_result As Boolean

        ''' <summary>
        ''' Form used for every Invoke and for ShowDialog ownership, so it must be set through
        ''' Parent before Execute reaches a dialog or progressSuspend, because Invoke on Nothing
        ''' throws.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>ﾒｯｾｰｼﾞﾎﾞｯｸｽﾀﾞｲｱﾛｸﾞの戻り値</summary>
        Private myDialogResult As DialogResult
        ''' <summary>管理者パスワード入力画面</summary>
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        ''' <summary>通信設定ダイアログ</summary>
        Private frmCommunicationSetting As Gui.FCommunicationSetting
#End Region

        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)

            ' The base constructor opens its own logger; it is closed and replaced so this
            ' sequence logs to _LogFileName in _LogFolder.
            MyBase.New(_LogFolder, _DataFolder)
            'ログファイルの変更
            Me.myLogger.Close()
            Me.myLogger = Nothing
            Me.myLogger = New CFileLogger(_LogFolder, _LogFileName)
        End Sub



        ''' <summary>
        ''' OnProgressを発行する
        ''' </summary>
        ''' <param name="percentage">0 ～　100</param>
        ''' <remarks></remarks>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' データ設定(Auth)
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV23.CDevice) As Boolean

            ' true:ボックスマージ false:ボックス上書き
            Dim isMergeServerBox As Boolean

            '画面に表示されているデータをデバイスから取得せず、ファイルから読み込む
            Dim _AuthList As DataObjectV23.Device.UserAuth.CUserInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            'GUI名称として登録された「公開ユーザー設定」（無し）
            Dim _GuiPublicUserSetting As DataObjectV23.Device.UserAuth.CUserInfo = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            ' Track, user and public-user data come from m_targetDevice.DeviceDataB02, while the
            ' on/off checks below read _Device; Execute passes m_targetDevice, so both refer to
            ' the same object there.
            Dim _TrackList As DataObjectV23.Device.UserAuth.CTrackInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            '認証情報設定START---            
            '認証固定設定POST
            If Not SetAuthPermanentSetting(_Device) Then
                ' Any failing step returns False at once with its own LastError, and steps already
                ' applied on the device stay applied.
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            '公開ユーザーが有のとき、ユーザー情報を設定する
            If Me.isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                If Not RegistPublicUserSetting(_GuiPublicUserSetting) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            ' ユーザー認証モードがserverの場合、画面表示上"ボックス"を上書き、solution cannotは考慮する必要がない
            isMergeServerBox = True    ' 上書きの場合、false
            ' Server authentication mode passes False to RegistUserAuthSetting, so user boxes are
            ' overwritten; any other mode passes True and merges them.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                isMergeServerBox = False   ' ボックス上書き
            End If
            Dim bRet As Boolean
            ' NextProgress carries total progress as a Double (30, 40, 60, 80, 90 here), separate
            ' from the Integer OnProgress milestones (10, 20, 95) raised by Execute.
            RaiseEvent NextProgress(30.0) '※TotalProgress
            '★トラック情報があれば
            If Me.isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                'トラック認証情報(すべてを削除)
                If Not DeleteTrackAll() Then
                    ' Tracks are deleted before the bulk registration and counters are set after
                    ' it, so the counter step works against the newly registered list.
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                'トラック認証情報(一括登録)
                If Not RegistTrackSetting(_TrackList) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(40.0)
                'トラックカウント
                If Not SetTrackCounter(_TrackList) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
            End If
            '★ユーザー情報があれば
            If Me.isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                'ユーザー認証情報(すべてを削除)
                If Not DeleteUserAll() Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                ' 認証設定により、追加、上書きどっちに切り替え
                'ユーザー認証情報(一括登録)
                RaiseEvent NextProgress(60.0)
                If Not RegistUserAuthSetting(_AuthList, isMergeServerBox) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                RaiseEvent NextProgress(80.0)
                'カウンターリセット
                If Not SetUserCounter(_AuthList) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Box ownership is rewritten only when user authentication is on, and only after
                ' the users have been re-registered.
                RaiseEvent NextProgress(90.0)
                'boxの所有者をprivateに変更
                bRet = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                If Not bRet Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' boxの所有者をprivateに変更する
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <param name="oUserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV23.Device.Box.CUserBoxList, _
                                                  ByVal oUserInfoCollection As DataObjectV23.Device.UserAuth.CUserInfoCollection) As Boolean

            Dim ret_Com As Integer
            Dim sdkError As Integer
            Dim UserName As String
            Dim i As Integer
            Dim changeBoxOwnerIPData As DRADEVIO.OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData
            Dim changeBoxOwnerOPData As DRADEVIO.OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData
            Dim isSuccess As Boolean

            ' Starts True, so an empty box list, or one with no "Private" boxes, returns True
            ' without any SDK call.
            isSuccess = True
            i = 0
            Dim oBoxInfo As DataObjectV23.Device.Box.CBoxInfo
            sdkError = 0
            'ユーザーボックスのみ    
            For i = 0 To oUserBoxList.Count - 1
                ' Only boxes whose attribute is exactly "Private" are changed; each gets its owner
                ' reset to the user name recorded when it was created.
                oBoxInfo = oUserBoxList.Item(i)

                'boxの所有者がprivateの場合
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    UserName = oBoxInfo.CreateInf.UserName
                    '-------------------------------------------------------------------------------------------
                    '　ChangeBoxOwner(boxの所有者をprivateに設定する)

                    changeBoxOwnerIPData = New DRADEVIO.OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData

                    changeBoxOwnerIPData.BoxType = DRADEVIO.OpenApiSDKv3.Outer.Struct.eComBoxType.eComBoxType_User
                    ' Convert.ToInt64 throws on a non-numeric BoxID; Execute's Catch then turns
                    ' that into ESDKLIBERROR.UNKNOWN.
                    changeBoxOwnerIPData.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(oBoxInfo.BoxID)           'boxID

                    changeBoxOwnerIPData.NewBoxOwnerInf.OwnerInf.UserType = DRADEVIO.OpenApiSDKv3.Outer.Struct.eComUserType.eComUserType_ComUser
                    changeBoxOwnerIPData.NewBoxOwnerInf.OwnerInf.UserName = UserName    '所有者

                    changeBoxOwnerOPData = New DRADEVIO.OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData

                    ' Input and output structures are XML-serialized into the log around each
                    ' call.
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(changeBoxOwnerIPData))
                    ' m_sdk is cast to OpenApiSDKv3, and success is judged only by sdkError
                    ' returned ByRef, where 1 means OK; ret_Com is not checked.
                    ret_Com = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(changeBoxOwnerIPData, changeBoxOwnerOPData, sdkError)
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(changeBoxOwnerOPData))

                    ' On the first failure, the SDK code is stored, the box is logged as failed
                    ' and the loop stops; boxes already changed keep their new owner.
                    If sdkError <> 1 Then
                        LastSdkError = sdkError
                        isSuccess = False
                        log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, UserName)
                        Exit For
                    Else
                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, UserName)
                    End If
                End If
            Next
            Return isSuccess
        End Function

        ''' <summary>
        ''' Both directions go through Copy, so the caller and the sequence work on separate
        ''' objects.
        ''' </summary>
        Public Property Device() As DataObjectV23.CDevice Implements ComSequence.IComExecutable.Device
            Get
                Return m_targetDevice.Copy
            End Get
            Set(ByVal Value As DataObjectV23.CDevice)
                m_targetDevice = Value.Copy
            End Set
        End Property

        Public Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements ComSequence.IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo.Copy
            End Get
            Set(ByVal Value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value.Copy
            End Set
        End Property

        ''' <summary>
        ''' スーパーリストア処理実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements ComSequence.IComExecutable.Execute

            '10%終了
            RaiseEvent OnProgress(10)
            ' OnProgress reports whole percentages, while NextProgress drives the total-progress
            ' value.
            RaiseEvent NextProgress(10.0)

            'デバイス情報資源の生成
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            ' The B01 snapshot becomes the before data and the current DeviceData becomes the
            ' after data. DeviceData is then replaced by the B02 snapshot that is restored.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

            'エラー（正常終了）
            LastError = ESDKLIBERROR.NO_ERROR
            ' Errors are reset at the start so values from a previous run do not leak in; per the
            ' inline note, 1 is the SDK OK code.
            LastSdkError = 1    'sdk.function_OK 

            Try
                '-------------------------------------------------------------------
                '1.ログ出力ヘッダ
                myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))


                '------------------------------------------------------------------
                '0.管理者パスワード入力画面表示
                If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                    '初期化
                    Me.frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                    ' The result is reset so a stale Cancel from an earlier dialog is not read.
                    ' Invoke blocks this thread until the modal dialog is closed on the UI thread.
                    Me.myDialogResult = DialogResult.None
                    ' The dialog gets the current management info, and the edited info is read
                    ' back only when it is not cancelled.
                    frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    'プログレスを一時停止する
                    progressSuspend()
                    '表示してもう止まる
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                    'キャンセル判定
                    If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        'プログレスをスタートする
                        progressResume()
                        ' On cancel, progress is resumed first so the parent is re-enabled.
                        ' m_result is not set to True, and the Finally cleanup still runs.
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                        Return
                    End If
                    'デバイス情報資源の生成
                    m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    'プログレスをスタートする
                    progressResume()
                End If


                '------------------------------------------------------------------
                '2.接続
                If Not Connect(Me.m_DeviceManagementInfo) Then
                    GetLastOpenApiError()
                    ' Only a password mismatch opens the communication setting dialog for one
                    ' retry; any other connect failure ends with ESDKLIBERROR.CONNECT.
                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                        '通信設定ダイアログを立ち上げる
                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        Me.myDialogResult = DialogResult.None
                        ' The dialog edits a management info whose device password replaces the
                        ' current one on OK.
                        Me.frmCommunicationSetting.DeviceManagementInfoData = Me.m_DeviceManagementInfo

                        'プログレスを一時停止する
                        Me.progressSuspend()

                        Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))
                        If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            'プログレスをスタートする
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return
                        End If
                        'プログレスをスタートする
                        progressResume()

                        'デバイス情報資源の生成(DevicePasswardは新しいパスワードへ)
                        Me.m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                        ' Second connect attempt with the edited settings; a failure here is
                        ' final.
                        If Not Connect(Me.m_DeviceManagementInfo) Then
                            'デバイス通信情報は正常ではないなら、IDとPWをクリア
                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                ' Unless saving is enabled, the OpenAPI user name and password are
                                ' blanked on both the failure and success paths. On success this
                                ' happens after connecting, so the open connection is unaffected.
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If

                            LastError = ESDKLIBERROR.CONNECT
                            Return
                        End If
                        If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                            'デバイス通信情報はOKなら、ユーザーのIDとPWをクリア
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If
                    Else
                        Me.m_LastError = ESDKLIBERROR.CONNECT
                        Return
                    End If
                End If

                '3.ログイン準備（管理者パスワード入力)
                If Not Login(Me.m_DeviceManagementInfo) Then
                    'ログイン失敗時、管理者パスワードまたは、管理者mfpユーザーが変更された可能性があるため、再入力させる
                    '初期化
                    Me.frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                    ' A failed login re-prompts for the admin password once, because the admin
                    ' password or admin user may have changed.
                    Me.myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    'プログレスを一時停止する
                    progressSuspend()
                    '表示してもう止まる
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                    'キャンセル判定
                    If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        'プログレスをスタートする
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                        Return
                    End If
                    'デバイス情報資源の生成
                    m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    'プログレスをスタートする
                    progressResume()

                    'ログインを再チャレンジ
                    If Not Login(Me.m_DeviceManagementInfo) Then
                        'ユーザーは情報間がったので、操作中止
                        LastError = ESDKLIBERROR.LOGIN
                        ' A second login failure ends the run with LOGIN; cleanup still logs out
                        ' and disconnects.
                        m_result = False
                        Exit Sub
                        Return
                    End If
                End If

                '3.1 ログイン後待ち時間
                If Me.AFTER_LOGIN_WAIT Then
                    ' AFTER_LOGIN_WAIT acts as a flag when nonzero and as the sleep length in
                    ' milliseconds; the same wait is applied before logout and before disconnect.
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                'サポート機能の取得.  対象機器の識別でC81で使う
                If Not GetSupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub
                End If

                '4.装置操作禁止開始
                If Not Me.EnterDeviceLock Then
                    ' If locking fails, the Finally block still calls ExitDeviceLock, as it does
                    ' on every path, even when the lock was never taken.
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Me.m_result = False
                    Exit Sub
                End If

                ' When SuperRestore is not a loaded function, no data is written and the run still
                ' ends with m_result True and NO_ERROR.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.SuperRestore) Then
                    '20%
                    RaiseEvent OnProgress(20)
                    ' 5.データ設定        
                    If Not WriteAuthDataforSuperRestore(Me.m_targetDevice) Then
                        m_result = False
                        Exit Sub
                    End If
                    ' 6.認証情報を取得
                    '95%終了
                    RaiseEvent OnProgress(95)
                    ' After writing, the authentication data is read back from the device.
                    If Not GetAuthData() Then
                        m_result = False
                        Exit Sub
                    End If
                End If
                m_result = True
            Catch ex As Exception
                ' Any exception becomes UNKNOWN and leaves m_result as it was; Exit Sub still runs
                ' Finally.
                LastError = ESDKLIBERROR.UNKNOWN
                Exit Sub
            Finally
                Try
                    ' Error details are fetched from the OpenAPI only when the run has already
                    ' failed or been cancelled.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    ' Cleanup order is unlock, wait, logout, wait, disconnect, then footer and
                    ' close. If one step throws, the inner Catch skips the remaining steps.
                    Me.ExitDeviceLock()
                    '1.8 ログアウト待ち時間
                    If Me.AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If
                    Me.Logout()
                    '1.8 ログアウト待ち時間
                    If Me.AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If
                    Me.DisConnect()
                    ' A user cancel also produces the error footer, because it leaves LastError as
                    ' USER_CANCEL.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    Try
                        ' A failure to close the log is ignored so it cannot stop TaskEnd.
                        myLogger.Close()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                Finally
                    ' TaskEnd sits in the innermost Finally, so it fires even when cleanup throws.
                    RaiseEvent TaskEnd()
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' プログレスを一時停止する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Pause is raised before the parent is disabled, and progressResume does the reverse
            ' order. Invoke runs ParentEnable on the UI thread with the flag packed in an Object
            ' array.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), New Object() {False})
        End Sub
        ''' <summary>
        ''' プログレスをスタートする
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' True only when Execute reached its final assignment; every earlier exit leaves False
        ''' from the field default or a previous run.
        ''' </summary>
        Public ReadOnly Property ExecuteResult As Boolean Implements ComSequence.IComExecutable.ExecuteResult
            Get
                Return Me.m_result
            End Get
        End Property

        ''' <summary>
        ''' Exposes the base m_LastError that LastError sets internally.
        ''' </summary>
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements ComSequence.IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements ComSequence.IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                m_LastSdkError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string when there is no logger instead of throwing.
        ''' </summary>
        Public ReadOnly Property LogFileName As String Implements ComSequence.IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        Public Event NextProgress(ByVal percentage As Double) Implements ComSequence.IComExecutable.NextProgress

        Public Property Parent() As System.Windows.Forms.Form Implements ComSequence.IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal PauseFlag As Boolean) Implements ComSequence.IComExecutable.PauseProgress
        ''' <summary>
        ''' TaskEnd is private but implements IComExecutable.TakEnd, so listeners subscribe through
        ''' the interface.
        ''' </summary>
        Private Event TaskEnd As ComSequence.IComExecutable.TakEndEventHandler Implements ComSequence.IComExecutable.TakEnd

        ''' <summary>親Formの処理[Enable]を切替る</summary>
        ''' <param name="IsEnable">Enable[True/:False]</param>
        ''' <remarks></remarks>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            ' Only called through m_Parent.Invoke, so the Enabled change happens on the form's own
            ' thread.
            Me.m_Parent.Enabled = IsEnable
        End Sub
        ''' <summary>管理者パスワード入力画面呼び出し</summary>
        ''' <remarks></remarks>
        Private Sub showAdminPasswordInputView()
            ' Modal to m_Parent; the result is stored for Execute to read after Invoke returns.
            Me.myDialogResult = Me.frmAdminPasswordInputView.ShowDialog(Me.m_Parent)
        End Sub
        ''' <summary>通信設計ダイアログ表示スレッド処理</summary>
        ''' <remarks></remarks>
        Private Sub ShowCommunicationSettingDialog()
            Me.myDialogResult = Me.frmCommunicationSetting.ShowDialog(Me.m_Parent)
        End Sub

    End Class
End Namespace
