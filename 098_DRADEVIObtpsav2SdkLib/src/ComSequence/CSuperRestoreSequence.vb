' Runs a super restore on a device: it switches the working device data to the B02 snapshot, gets
' the admin password if it is not saved, and connects, retrying once through the communication
' settings dialog on a password mismatch. It then logs in, retrying once through the password
' dialog, reads support functions and locks the device. If B02 info was loaded, it writes the
' authentication data and reads it back. Dialogs run on the parent form's thread through Invoke
' while the parent is disabled, and each reports back through myDialogResult. The Finally block
' unlocks, logs out, disconnects, closes the log and raises TaskEnd on every path.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.CUtility
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.SdkLib.Converter
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v2.SdkLib.Gui


Namespace ComSequence
    ''' <summary>
    ''' スーパーデータリストアシーケンスクラス
    ''' </summary>
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Set True only at the end of the Try block; failure exits set it False or leave it
        ''' unchanged, and the Catch does not touch it.
        ''' </summary>
        Private m_result As Boolean
#Region "ファイルデータ更新編集用デリゲート宣言"
        '進捗イベントハンドラ
        Public Event OnProgress(ByVal percentage As Integer)
#End Region


        ''' <summary>
        ''' Must be set through Parent before Execute reaches a dialog, because every dialog and
        ''' enable change is marshalled with m_Parent.Invoke.
        ''' </summary>
        Private m_Parent As Form                                                                        '呼び出し元のフォーム
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress     '進捗イベント
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress  '一時停止イベント
        ''' <summary>
        ''' Raised once, from the innermost Finally of Execute, so listeners learn of the end even
        ''' after a cancel, failure or exception.
        ''' </summary>
        Private Event TaskEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd                     '処理終了イベント

        ''' <summary>
        ''' Written by the dialog helpers on the UI thread and read by Execute after Invoke returns;
        ''' it is reset to None before each dialog so that an earlier Cancel is not read again.
        ''' </summary>
        Private myDialogResult As DialogResult                                                          'ダイアログ結果
        Private frmAdminPasswordInputView As AdminPasswordInputView                                     'adminパスワード入力画面
        Private frmCommunicationSetting As FCommunicationSetting                                        '通信設定画面

        ''' <summary>
        ''' スーパーデータリストアシーケンス
        ''' </summary>
        '''<param name="_LogFolder">ログ格納フォルダ</param>
        '''<param name="_LogFileName">ログファイル名</param>
        '''<param name="_DataFolder">データ用フォルダ</param>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)

            ' The base constructor has already opened its own log file; closing it before
            ' replacing the logger keeps that file from staying open.
            MyBase.New(_LogFolder, _DataFolder)

            '通常CSdkSequenceコンストラクタでxxx.01.logをオープンするが
            'スパーリストアの場合はxxx.02.logをオープンする
            '一旦クローズし、新規にオープンする
            myLogger.Close()
            myLogger = Nothing
            myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)

        End Sub

        ''' <summary>
        ''' 認証データ書き込みシーケンス(機器へのデータコピー)
        ''' </summary>
        ''' <param name="_Device">機器情報</param>
        ''' <returns>処理結果 true:成功 false:失敗</returns>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean

            ' The collections come from m_targetDevice's B02 data, while the on/off checks below
            ' read _Device; Execute passes m_targetDevice, so both name the same object.
            Dim userCollection As DataObject.Device.UserAuth.CUserInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            Dim userSetting As DataObject.Device.UserAuth.CUserInfo = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            Dim trackCollection As DataObject.Device.UserAuth.CTrackInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            '認証モードパーミッションデータ設定
            If (SetAuthPermanentSetting(_Device)) = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'パブリックユーザー設定更新
            If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then

                If (RegistPublicUserSetting(userSetting)) = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

            End If

            ' Box owner user names are copied only when the auth type is not server.
            Dim copyBoxOwnerUserName As Boolean = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                copyBoxOwnerUserName = False
            End If

            Dim result As Boolean
            RaiseEvent NextProgress(30D)

            ' All existing tracks are deleted before the saved ones are registered, so the device
            ' ends up holding only the restored set; counters are written after registration.
            If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                If (DeleteTrackAll()) = False Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                If (RegistTrackSetting(trackCollection)) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(40D)

                If (SetTrackCounter(trackCollection)) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
            End If

            ' Users follow the same delete, register, then counters order as tracks, and box
            ' owners are changed last.
            If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                If (DeleteUserAll()) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                RaiseEvent NextProgress(60D)

                If (RegistUserAuthSetting(userCollection, copyBoxOwnerUserName)) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                RaiseEvent NextProgress(80D)

                If (SetUserCounter(userCollection)) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                RaiseEvent NextProgress(90D)

                ' Only the box list drives the work; the method does not read the user collection
                ' passed here.
                result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                If result = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If


            Return True

        End Function

        ''' <summary>
        ''' For each box whose attribute is "Private", sends Change_Box_Owner with box type Public
        ''' and the box creator as a Normal owner, logging input and output as XML. Success is
        ''' judged only by sdkErrorCode being 1, and the SDK return value is not checked. The first
        ''' failure stores the code and stops the loop, leaving earlier boxes changed. An empty list
        ''' returns True. A non-numeric BoxID throws from Convert.ToInt64, and Execute turns that
        ''' into UNKNOWN.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObject.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObject.Device.UserAuth.CUserInfoCollection) As Boolean
            Dim result As Integer
            Dim UserName As String
            Dim sdkErrorCode As Integer
            Dim IPData As cChangeBoxOwnerIPData
            Dim OPData As cChangeBoxOwnerOPData
            Dim bBoxOwnerChangeResult = True

            For i As Integer = 0 To oUserBoxList.Count - 1
                With oUserBoxList(i)
                    If .ComInf.BoxAttribute.Attribute = "Private" Then
                        UserName = .CreateInf.UserName
                        IPData = New cChangeBoxOwnerIPData
                        IPData.BoxType = eComBoxType.Public
                        IPData.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(.BoxID)
                        IPData.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.Normal
                        IPData.NewBoxOwnerInf.OwnerInf.UserName = UserName
                        OPData = New cChangeBoxOwnerOPData
                        myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(IPData))
                        result = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(IPData, OPData, sdkErrorCode)
                        myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(OPData))

                        If sdkErrorCode <> 1 Then
                            LastSdkError = sdkErrorCode
                            bBoxOwnerChangeResult = False
                            log("ChangeBoxTypeToPrivate", False, .BoxID, UserName)
                            Exit For
                        Else
                            log("ChangeBoxTypeToPrivate", True, .BoxID, UserName)
                        End If
                    End If
                End With
            Next
            Return bBoxOwnerChangeResult
        End Function

        ''' <summary>
        ''' Both accessors go through Copy, so callers exchange copies with the sequence rather than
        ''' the stored instance.
        ''' </summary>
        Public Property Device As DataObject.CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice.Copy
            End Get
            Set(ByVal value As DataObject.CDevice)
                m_targetDevice = value.Copy
            End Set
        End Property

        Public Property DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo.Copy
            End Get
            Set(ByVal value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value.Copy
            End Set
        End Property

        ''' <summary>
        ''' Exit Sub and Return inside the Try still run the Finally, so the cleanup and the TaskEnd
        ''' event happen on every exit path.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute


            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10D)

            'データアクセス対象の選択
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            ' The device data from before the swap is kept as the after-data, and the B02 snapshot
            ' becomes the data that the rest of Execute connects with and writes from.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

            ' The SDK error code 1 is the value the rest of this class treats as success.
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            Try
                myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                '-----------------------------------------
                'パスワード未保存時機器ログイン用パスワード入力ダイアログ使用
                'パスワード保存時ロック削除/デバイスロックはメイン画面で実施
                If m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
                    ' Without a saved password the user must enter one before connecting; the
                    ' dialog works on m_DeviceManagementInfo and hands back an updated copy.
                    frmAdminPasswordInputView = New AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None

                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    '機器管理情報をdeviceInfoから一時設定

                    progressSuspend()

                    ' Invoke blocks until the modal dialog closes, so myDialogResult is set when
                    ' the next line reads it.
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                    ' The parent must be re-enabled before leaving, because the Finally block does
                    ' not call progressResume.
                    If myDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub

                    Else
                        '機器管理情報をdeviceInfoから一時設定
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo

                    End If

                    progressResume()

                End If

                '-----------------------------------------
                '機器接続
                '接続できなかったら失敗
                If Connect(m_DeviceManagementInfo) = False Then
                    ' Fills LastOapError_ErrorDetails, which decides below whether the user gets a
                    ' second chance.
                    GetLastOpenApiError()

                    '機器へのアクセスができない時毎に、次のようなことが起こります。
                    '「ログインパスワードを保存する」がチェックされていない場合はログインパスワードのダイアログを表示して、
                    'Connect２にて正しいパスワードを渡して、機器にアクセスしてください。（再度、Connectが実行されます。）
                    'この時パスワード保存されていない、UI上のログインパスワードがクリアされます。

                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                        '認証エラー ＯＫ
                        '通信設定ダイアログを表示してIPアドレス,,adminパスワードをユーザーに入力させます

                        frmCommunicationSetting = New FCommunicationSetting

                        ' Only a password mismatch opens the communication settings dialog; the
                        ' connection is then retried once with whatever the user entered.
                        myDialogResult = Windows.Forms.DialogResult.None

                        '機器管理情報をdeviceInfoから一時設定
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo

                        progressSuspend()
                        ' The communication settings dialog runs modally on the UI thread like the
                        ' password dialog, and its result comes back through myDialogResult.
                        m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                            '“キャンセル”ボタンが押下された場合,メニュー選択画面を表示.
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Exit Sub
                        Else
                            progressResume()
                        End If

                        '機器管理情報をdeviceInfoから一時設定
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData


                        '再接続OK
                        '接続できなかったら失敗
                        If Connect(m_DeviceManagementInfo) = False Then

                            'η OpenApiのログインパスワードと機器のadminパスワードが異なる
                            '　OpenAPIへのログインパスワードとしてPBUがadminパスワードを使用している対応

                            'adminパスワードをクリアして再度PBUがログオンする試行を繰り返さないようにする
                            '　クローンデバイスを指定して再度ログインすることを防ぐ
                            If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                                ' OpenApi credentials that are not meant to be saved are cleared,
                                ' so a later attempt cannot log on again with them.
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If

                            LastError = ESDKLIBERROR.CONNECT
                            Exit Sub
                        End If

                        'η OpenApiのログインパスワードと機器のadminパスワードが異なる
                        '　OpenAPIへのログインパスワードとしてPBUがadminパスワードを使用している対応

                        'adminパスワードをクリアして再度PBUがログオンする試行を繰り返さないようにする
                        '　クローンデバイスを指定して再度ログインすることを防ぐ
                        If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                            ' The same clearing runs after a successful reconnect, so unsaved
                            ' OpenApi credentials last only for this connection.
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If

                    Else
                        ' Any connection error other than a password mismatch fails at once
                        ' without a dialog.
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return
                    End If

                End If

                'ログイン
                If Login(m_DeviceManagementInfo) = False Then
                    '-----------------------------------------
                    'ログインに失敗した場合、通信設定画面を表示してログイン成功するまで繰り返し
                    '通信設定画面をキャンセルした場合、メイン画面に遷移

                    frmAdminPasswordInputView = New AdminPasswordInputView
                    ' A failed login gets one retry after the password dialog; a second failure
                    ' below ends with LOGIN.
                    myDialogResult = Windows.Forms.DialogResult.None

                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    '機器管理情報をdeviceInfoから一時設定

                    progressSuspend()

                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                    If myDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub

                    Else
                        '機器管理情報をdeviceInfoから一時設定
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo

                    End If

                    progressResume()
                    '機器ログイン
                    'ログインできなかったら失敗
                    If Login(m_DeviceManagementInfo) = False Then
                        ' The second login attempt is final, and it fails with LOGIN.
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Exit Sub
                    End If

                End If

                'ログイン直後の待ち時間設定があればSLEEP
                If AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)

                'サポート機能取得
                If (GetSupportFunction()) = False Then
                    ' Support functions are read before the device is locked, and a failure here
                    ' ends the sequence.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub
                End If

                ' The Finally block calls ExitDeviceLock even when this lock was never taken.
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Exit Sub
                End If

                '-----------------------------------------
                '機能情報読込が行われている場合、リストア処理実施
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.DeviceB02Info) Then
                    ' If B02 info was never loaded, nothing is written, yet the sequence still
                    ' ends with m_result True.
                    RaiseEvent OnProgress(20)

                    '認証データ書き込み
                    If (WriteAuthDataforSuperRestore(m_targetDevice)) = False Then
                        m_result = False
                        Exit Sub
                    End If

                    ' Reaching 95 means the auth data was written; only the read-back remains.
                    RaiseEvent OnProgress(95)

                    '-----------------------------------------
                    '認証データの読込
                    'SRM設定判断の為
                    If (GetAuthData()) = False Then
                        ' The auth data is read back after writing so that the SRM setting can be
                        ' judged.
                        m_result = False
                        Exit Sub
                    End If

                End If
                m_result = True

            Catch ex As Exception
                ' Any exception is reported only as UNKNOWN, and m_result is left unchanged.
                LastError = ESDKLIBERROR.UNKNOWN
            Finally

                Try

                    ' OpenApi error details are fetched only for failed runs, before logout and
                    ' disconnect can overwrite them.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If

                    ' Cleanup runs in the order unlock, logout, disconnect, with the optional wait
                    ' between steps, and it runs even when no connection was made.
                    ExitDeviceLock()

                    'ログイン直後の待ち時間設定があればSLEEP
                    If AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)

                    Logout()

                    'ログアウト直後の待ち時間設定があればSLEEP
                    If AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)

                    DisConnect()

                    ' The log footer reflects LastError, not m_result.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' A failure to close the log is ignored so that TaskEnd is still raised.
                    Try
                        myLogger.Close()
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                Finally
                    '*****************************************************************************
                    '処理終了メッセージ発生
                    '*****************************************************************************
                    RaiseEvent TaskEnd()

                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Pauses progress first and then disables the parent while a dialog is up; progressResume
        ''' undoes the two steps in reverse order.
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
        ''' Only meaningful after Execute has returned.
        ''' </summary>
        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get

        End Property


        ''' <summary>
        ''' Reads and writes the same m_LastError field that LastError and the early exits in
        ''' Execute set.
        ''' </summary>
        Public Shadows Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Shadows Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(value As Integer)
                m_LastSdkError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string when no logger exists, otherwise the name of the log file opened
        ''' in the constructor.
        ''' </summary>
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        Public Property Parent As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(value As Form)
                m_Parent = value
            End Set
        End Property


#Region "PARENT ENABLEデリゲート"
        ''' <summary>
        ''' Used with Invoke so that ParentEnable changes the form's Enabled state on the form's own
        ''' thread.
        ''' </summary>
        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub
#End Region

#Region "ADMINPASSWORD FORMの表示"
        Public Delegate Sub showMessageDelegate()

        ''' <summary>
        ''' Shown modally with m_Parent as owner; the result is stored for Execute to read after
        ''' Invoke returns.
        ''' </summary>
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
        End Sub
#End Region

#Region "COMMUNICATION SETTING FORMの表示"
        Private Sub ShowCommunicationSettingDialog()
            ' Shown modally with m_Parent as owner, as with the password dialog.
            myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
        End Sub
#End Region


    End Class

End Namespace
