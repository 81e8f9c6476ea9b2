' Runs a super restore against one device: it connects, logs in, locks the device and checks the
' audit log status. When the user-auth function is loaded, it then rewrites the authentication
' settings, tracks, users and box owners from the DeviceDataB02 snapshot, and reads the auth data
' back. Execute drives the sequence. WriteAuthDataforSuperRestore does the device writes in a
' fixed order, and ChangeBoxTypeToGroup and ChangeBoxTypeToPrivate send one
' AppReqChangeUserBoxOwner request per matching box. Dialogs are shown on the Parent form's thread
' through Invoke, with progress paused and the form disabled meanwhile. Device,
' DeviceManagementInfo and Parent must be set before Execute. Once its Try is entered, its Finally
' raises TaskEnd whatever happens.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.CardAuthLibrary
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace SdkLibV521.ComSequence


''' <summary>
''' スーパー復元実行クラス
''' </summary>
Public Class CSuperRestoreSequence
    Inherits CSdkSequence
    Implements IComExecutable


    ''' <summary>
    ''' True only when Execute reaches the end of its Try with no early exit; read through
    ''' ExecuteResult.
    ''' </summary>
    Private m_result As Boolean
    ''' <summary>
    ''' Owner for every dialog and the target of every Invoke in Execute, which uses it without a
    ''' null check, so it must be set before Execute runs.
    ''' </summary>
    Private m_Parent As System.Windows.Forms.Form
    ''' <summary>
    ''' Execute raises OnProgress at 10, 20 and 95; NextProgress is raised at 10 in Execute and at
    ''' 30, 40, 60, 80 and 90 inside WriteAuthDataforSuperRestore.
    ''' </summary>
    Public Event OnProgress(ByVal percentage As Integer)
    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
    ''' <summary>
    ''' Raised with False just before a dialog or message box is shown, and with True after it
    ''' closes.
    ''' </summary>
    Public Event PauseProgress(ByVal IsEnable As Boolean) Implements IComExecutable.PauseProgress
    Public Event TaskEnd() Implements IComExecutable.TakEnd
    ''' <summary>
    ''' Written by the dialog helpers on the UI thread and read by Execute after the blocking Invoke
    ''' returns; Execute resets it to None before each dialog.
    ''' </summary>
    Private myDialogResult As DialogResult
    ''' <summary>
    ''' Kept as fields so the Finally block of Execute can dispose the dialogs on the parent's
    ''' thread.
    ''' </summary>
    Private frmAdminPasswordInputView As DRADEVIO.bt.psa.v4.SdkLibV521.Gui.AdminPasswordInputView
    Private frmCommunicationSetting As DRADEVIO.bt.psa.v4.SdkLibV521.Gui.FCommunicationSetting

    Public Delegate Sub showMessageDelegate()
    Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Starts as E_Public and is changed only through BoxDeleteOption.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' The base constructor's logger is closed and replaced, so this sequence logs to _LogFileName
    ''' inside _LogFolder.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
        'ロガーを作成
        myLogger.Close()
        myLogger = Nothing
        Me.myLogger = New DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CFileLogger(_LogFolder, _LogFileName)
    End Sub

    ''' <summary>
    ''' Writes in this order: auth setting, then the public user, then tracks (delete, register,
    ''' counters, group box owners), then users (delete, register, counters, auth data, private box
    ''' owners). Each failure sets its own LastError and returns False at once, so later steps are
    ''' skipped and writes already made stay on the device. The on/off checks read the _Device
    ''' argument, while the source data comes from m_targetDevice; Execute passes m_targetDevice, so
    ''' both are the same object.
    ''' </summary>
    Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean
        ''ユーザー認証データ
        'CConfigからデバイス情報およびユーザー情報を取得
        '削除対象なしの状態からCopyしてくる
        Dim userListSource As Device.UserAuth.CUserInfoCollection
        Dim pubuserListSource As Device.UserAuth.CUserInfo
        Dim trackListSource As Device.UserAuth.CTrackInfoCollection
        ' All source lists are captured from DeviceDataB02 before anything is written, so every
        ' later step works from this one snapshot.
        userListSource = DRADEVIO.bt.psa.v4.SdkLibV521.Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection) 'CConfigはデバイス設定後の状態(削除対象も削除される)
        pubuserListSource = DRADEVIO.bt.psa.v4.SdkLibV521.Converter.CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) 'CConfigはデバイス設定後の状態(削除対象も削除される)
        trackListSource = DRADEVIO.bt.psa.v4.SdkLibV521.Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection) 'CConfigはデバイス設定後の状態(削除対象も削除される)

        ''デバイスへデータを書き込む

        '認証設定設定
        If Not Me.WriteAuthentication() Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If
        'Public ユーザー設定
        If Me.isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            If Not Me.WritePublicUser() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
        End If
        'ユーザー情報より自己登録設定を削除
        Dim unregistFlg As Boolean = True
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
            unregistFlg = False
        End If

        'トラック登録
        Dim bBoxChangeResult As Boolean
        Dim bUserDeleteResult As Boolean 'チェックエラーでも継続のため必要な情報
        Dim oUserInfoCollection As Device.UserAuth.CUserInfoCollection 'チェックエラーでも継続のため必要な情報

        ' The track block runs only when track management is on in the auth setting; otherwise
        ' progress jumps from 30 to the user block.
        RaiseEvent NextProgress(30)
        '**************************************************
        '新規トラック登録処理
        '**************************************************
        If Me.isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'トラック削除
            If Not Me.DeleteTrackAll(False) Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            'トラックユーザー登録
            If Not Me.RegistTrackSetting(trackListSource) Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(40)


            'トラックカウンタ登録
            If Not Me.SetTrackCounter(trackListSource) Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            'グループボックス変更
            'ユーザー情報より通常登録設定を削除
            bBoxChangeResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            ' Runs after the tracks are registered, so the TrackID named in each group box owner
            ' request is already on the device.
            If bBoxChangeResult = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If

        '**************************************************
        '新規ユーザー認証処理
        '**************************************************
        If Me.isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'ユーザー削除
            If Not Me.DeleteUserAll(False) Then
                ' Existing users are removed before registration, so the device ends up holding
                ' only userListSource's users.
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            RaiseEvent NextProgress(60)


            'ユーザー設定
            If Not Me.RegistUserAuthSetting(userListSource, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            RaiseEvent NextProgress(80)

            'カウンタ設定
            If Not Me.SetUserCounter(userListSource) Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            'ユーザー認証登録
            '起動時のデバイス認証方式によって登録情報の受け取り方が異なる
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                ' The CardAuth branch passes DeviceData's users, which Execute has replaced with a
                ' copy of DeviceDataB02. When DeviceAuthMethod is neither "CardAuth" nor
                ' "BiometricAuth", neither branch runs, no user auth data is written, and the
                ' sequence goes on to box owners.
                bUserDeleteResult = Me.WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                If bUserDeleteResult = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth")) Then
                'バイオメトリック事情端末にてログインした場合、初回に持っている指の数×USER数だけ登録するため
                'リストにデータを全て追加
                Dim bioUserList As Device.UserAuth.CUserInfoCollection = Nothing
                bioUserList = DRADEVIO.bt.psa.v4.SdkLibV521.Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                bUserDeleteResult = Me.WriteUserAuthData(bioUserList)
                If bUserDeleteResult = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If


            'ユーザー情報より通常登録設定を削除
            RaiseEvent NextProgress(90)
            ' The server list is passed so that ChangeBoxTypeToPrivate can turn each box's
            ' ServerName into a ServerIndex.
            bUserDeleteResult = Me.ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
            If bUserDeleteResult = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If

        ' Also reached when neither tracks nor users are enabled, in which case only the auth
        ' setting and the public user were written.
        Return True
    End Function

    ''' <summary>
    ''' Builds a map from server name to index for entered servers, then sends one owner change per
    ''' "Private" box, naming the box creator's user. Boxes with any other attribute are skipped, so
    ''' an empty list or one with no private box returns True. A non-ACK reply records m_Fault and
    ''' either skips the box or stops with False, depending on CanContinueBoxChange. Any exception
    ''' also returns False.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
        Dim Index As Integer = 0
        ' Index 0 and a timeout of 1000 are passed unchanged to every m_Req.Request call in the
        ' loop.
        Dim Timeout As Integer = 1000

        Dim bResult As Boolean = True 'UserBoxの分だけ繰り返し 戻り値用

        ' サーバリストを保存する
        Dim serverDictionary As New Hashtable()

        Try
            ' サーバのインデックスをHashMapに格納する
            If oAuthenticationServerInfoList IsNot Nothing Then
                Dim info As CAuthenticationServerInfo
                For Each info In oAuthenticationServerInfoList
                    If info.IsEntry() Then
                        ' Duplicate server names keep the index of the last entered entry. An
                        ' index outside the Int16 range throws, which the Catch turns into a False
                        ' result.
                        serverDictionary.Item(info.ServerName) = Convert.ToInt16(info.Index)
                    End If
                Next
            End If

            'Create Box情報の処理
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim strRequestXml As String
                Dim ServerIndex As Short
                'Private Boxについて一旦All通常チェックかける
                'Create Boxの時はBox種別:PublicでUser種別:Userで登録するため有効HDD用のチェック不要
                Dim boxInfo As DataObjectV521.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                ' Each box gets a fresh request string, so a value from an earlier box never leaks
                ' into a later one.
                If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    If serverDictionary.Contains(boxInfo.ServerName) Then
                        ServerIndex = Convert.ToInt16(serverDictionary.Item(boxInfo.ServerName))
                        ' For a box whose ServerName maps to 2, {3} becomes
                        ' "<ServerIndex>2</ServerIndex>" inside NewOwnerInfo. The user name passes
                        ' through SecurityElement.Escape, so a name such as "a&b" is sent as
                        ' "a&amp;b".
                        strRequestXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), boxInfo.BoxID)
                    Else
                        ' When the box's server name is not in the map, {3} is empty and no
                        ' ServerIndex element is sent.
                        strRequestXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), "", boxInfo.BoxID)
                    End If

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", strRequestXml)
                    Dim strResponseXml As String = m_Req.Request("AppReqChangeUserBoxOwner", Index, Timeout, strRequestXml)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", strResponseXml)
                    ' Overwritten on each request, so after the loop m_Response holds the reply
                    ' for the last box that was sent.
                    m_Response = strResponseXml
                    If Not CMessageUtility.IsAck(strResponseXml, m_MessageNamespace) Then
                        ' Set only on failure, so after a skipped failure followed by successes
                        ' m_Fault still describes the failed box.
                        m_Fault = CMessageUtility.GetFault(strResponseXml, m_MessageNamespace)
                        Me.log("ChangeBoxTypeToPrivate", False, boxInfo.BoxId, boxInfo.CreateInf.UserName)
                        ' A skipped box does not set bResult to False, so the method can return
                        ' True even when some owner changes were refused.
                        If Me.CanContinueBoxChange Then
                            Continue For
                        Else
                            bResult = False
                            ' Exit Try ends the loop and goes straight to Return with False.
                            Exit Try
                        End If
                    Else
                        Me.log("ChangeBoxTypeToPrivate", True, boxInfo.BoxId, boxInfo.CreateInf.UserName)
                    End If
                End If
            Next
        Catch ex As Exception
            ' Covers failures such as a null box, attribute or creator entry, and a request that
            ' throws.
            bResult = False
            Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Sends one owner change per box whose attribute is "Group", making its owner of type Track.
    ''' Failures are handled as in ChangeBoxTypeToPrivate: skip the box, or stop with False,
    ''' depending on CanContinueBoxChange. Log entries use the "ChangeBoxTypeToPrivate_Group" tag.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList) As Boolean
        'request_xml文生成用
        Dim Index As Integer = 0
        Dim Timeout As Integer = 1000

        'CUserBoxListの内容を
        Dim strRequestXml As String
        Dim bResult As Boolean = True 'UserBoxの分だけ繰り返し 戻り値用

        Try
            'Create Box情報の処理
            For i As Integer = 0 To oUserBoxList.Count - 1
                'Private Boxについて一旦All通常チェックかける
                'Create Boxの時はBox種別:PublicでUser種別:Userで登録するため有効HDD用のチェック不要
                Dim boxInfo As DataObjectV521.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                If boxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    ' TrackID fills both UserName and TrackID, and ServerIndex is always 1; for
                    ' TrackID "12" and BoxID "5" the owner is UserName 12, TrackID 12 and the box
                    ' is 5. TrackID is not escaped.
                    strRequestXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, boxInfo.TrackID, boxInfo.TrackID, boxInfo.BoxID)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", strRequestXml)
                    Dim strResponseXml As String = m_Req.Request("AppReqChangeUserBoxOwner", Index, Timeout, strRequestXml)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", strResponseXml)
                    m_Response = strResponseXml
                    If Not CMessageUtility.IsAck(strResponseXml, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(strResponseXml, m_MessageNamespace)
                        Me.log("ChangeBoxTypeToPrivate_Group", False, boxInfo.BoxId, boxInfo.TrackID)
                        If Me.CanContinueBoxChange Then
                            Continue For
                        Else
                            bResult = False
                            Exit Try
                        End If
                    Else
                        Me.log("ChangeBoxTypeToPrivate_Group", True, boxInfo.BoxId, boxInfo.TrackID)
                    End If
                End If
            Next
        Catch ex As Exception
            bResult = False
            Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' 処理対象となるデバイス情報を設定します。
    ''' </summary>
    Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_targetDevice.Copy()
        End Get
        Set(ByVal Value As CDevice)
            ' Execute reads and replaces m_targetDevice's DeviceData, so this must be set before
            ' Execute.
            m_targetDevice = Value.Copy()
        End Set

    End Property


    ''' <summary>
    ''' デバイス管理情報を設定します。
    ''' </summary>
    Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo.Copy
        End Get
        Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
            ' Execute may replace m_DeviceManagementInfo with values edited in a dialog, and the
            ' getter then returns those values.
            m_DeviceManagementInfo = Value.Copy
        End Set

    End Property

    ''' <summary>
    ''' 処理を実行します
    ''' </summary>
    ''' <remarks>処理の過程で例外が発生した場合に呼び出し元へ例外をスローするためのメソッドです。<br/>
    ''' 呼び出し元ではCSdKSequence#LastErrorによるエラーハンドリングを行う必要があります。</remarks>
    Public Sub Execute() Implements IComExecutable.Execute
        ' Progress starts at 10 before any device access.
        RaiseEvent OnProgress(10)
        RaiseEvent NextProgress(10)
        'やり直しを考慮して待避
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
        ' Reset so that the Finally block's success or error footer reflects only this run.
        LastError = ESDKLIBERROR.NO_ERROR
        Try
            'ログファイルにファイルヘッダを出力
            myLogger.LogHeader(DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

            'アドミンパスワードをテキストボックスに表示する
            If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then

                '親画面のform上に表示
                frmAdminPasswordInputView = New DRADEVIO.bt.psa.v4.SdkLibV521.Gui.AdminPasswordInputView
                ' Cleared so that a Cancel left over from an earlier dialog cannot end this run.
                myDialogResult = DialogResult.None
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                progressSuspend()

                ' Invoke blocks until ShowDialog returns on the UI thread, so myDialogResult has
                ' been set when the next line reads it.
                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                If myDialogResult = DialogResult.Cancel Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    ' Any result other than Cancel accepts the password entered in the dialog.
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                ' プログレスのレジューム
                progressResume()
            End If
            ' Only a PasswordMismatch fault leads to the communication-settings dialog and one
            ' more Connect; any other connect failure ends the run with CONNECT.
            If Not Me.Connect(m_DeviceManagementInfo) Then
                If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then

                    '親画面のform上に表示
                    frmCommunicationSetting = New DRADEVIO.bt.psa.v4.SdkLibV521.Gui.FCommunicationSetting
                    myDialogResult = DialogResult.None
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                    progressSuspend()

                    m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))

                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        progressResume()
                        'リトライチェック
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        If Not Me.Connect(m_DeviceManagementInfo) Then
                            ' The OpenAPI user name and password are cleared after the retry
                            ' whether it succeeds or fails, unless SaveOpenApiUserPassword is set.
                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                            LastError = ESDKLIBERROR.CONNECT
                            Exit Sub
                        Else
                            'リトライ成功時
                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                        End If
                    End If
                Else
                    m_LastError = ESDKLIBERROR.CONNECT
                    Exit Sub
                End If
            End If


            ' A failed login disposes any earlier password dialog on the UI thread, shows a fresh
            ' one and retries once; a second failure ends the run with LOGIN.
            If Not Me.Login() Then

                '親画面のform上に表示
                If frmAdminPasswordInputView IsNot Nothing Then m_Parent.Invoke(New MethodInvoker(AddressOf frmAdminPasswordInputView.Dispose))
                frmAdminPasswordInputView = New DRADEVIO.bt.psa.v4.SdkLibV521.Gui.AdminPasswordInputView
                myDialogResult = DialogResult.None
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                progressSuspend()

                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                If myDialogResult = DialogResult.Cancel Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                ' プログレスのレジューム
                progressResume()

                If Not Me.Login() Then
                    LastError = ESDKLIBERROR.LOGIN
                    m_result = False
                    Exit Sub
                End If
            End If

            'ログイン直後の待機
            If AFTER_LOGIN_WAIT <> 0 Then
                ' The wait runs only when AFTER_LOGIN_WAIT is nonzero; the same value is used
                ' before and after logout.
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            'Supportinfofunctionの取得
            If Not Me.GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If

            'DeviceLock実行
            If Not Me.EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                m_result = False
                Exit Sub
            End If

            '事前の機器状態の取得
            Dim SuperRestoreAuditStatus As EAuditLogStatus = Nothing

            If Not Me.GetAuditLogStatus(SuperRestoreAuditStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If

            ' Full stops the run with an error box. NearFull asks Yes/No, and No cancels the run.
            ' Any other status goes on without a prompt.
            If SuperRestoreAuditStatus = EAuditLogStatus.Full Then
                Dim RMSuperRestoreError As DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility.CMessageBox = New DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility.CMessageBox()
                progressSuspend()
                RMSuperRestoreError.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                ' Log-full reuses the GET_SUPPORTFUNCTION error code.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            ElseIf SuperRestoreAuditStatus = EAuditLogStatus.NearFull Then
                Dim RMSuperRestoreWarning As DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility.CMessageBox = New DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility.CMessageBox()
                progressSuspend()
                Dim result As DialogResult = (RMSuperRestoreWarning.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL"))
                If result = Windows.Forms.DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Exit Sub
                End If
                progressResume()
            End If

            ' Without the USERAUTH function nothing is written, yet the run still ends with
            ' m_result True.
            If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.USERAUTH) Then
                RaiseEvent OnProgress(20)

                'NVRAM書き込み
                If Me.WriteAuthDataforSuperRestore(m_targetDevice) = False Then
                    m_result = False
                    Exit Sub
                End If

                RaiseEvent OnProgress(95)
                'ユーザー認証データの取得
                If Me.GetAuthData() = False Then
                    m_result = False
                    Exit Sub
                End If
            End If

            '本来は親画面に返したいが、Plugin3から呼ばれるから戻り値での表現ができないため
            m_result = True

        Catch ex As Exception
            ' Exceptions become UNKNOWN without changing m_result.
            LastError = ESDKLIBERROR.UNKNOWN
        Finally
            Try
                ' The OpenAPI error detail is fetched only when the run failed.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    GetLastOpenApiError()
                End If
                ' Called on every exit from the Try, including before the lock was entered or a
                ' connection was made.
                ExitDeviceLock()
                'ログイン前の待機
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                Me.GetDeviceStatus()
                Me.Logout()
                'ログアウト直後の待機
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                'ログファイルにファイルフッダを出力
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                ' A failure to close the logger is ignored so the remaining cleanup still runs.
                Try
                    myLogger.Close()
                Catch ex As Exception
                End Try
                ' Dispose is marshalled through Invoke so the forms are disposed on the thread
                ' that showed them.
                If frmAdminPasswordInputView IsNot Nothing Then m_Parent.Invoke(New MethodInvoker(AddressOf frmAdminPasswordInputView.Dispose))
                If frmCommunicationSetting IsNot Nothing Then m_Parent.Invoke(New MethodInvoker(AddressOf frmCommunicationSetting.Dispose))
            Catch ex As Exception
            Finally
                ' Raised in the inner Finally, so it fires even when a cleanup step throws.
                RaiseEvent TaskEnd()
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The progress display is paused before the parent is disabled, and progressResume undoes both
    ''' in reverse order.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), False)
    End Sub
    Private Sub progressResume()
        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), True)
        RaiseEvent PauseProgress(True)
    End Sub
    ''' <summary>
    ''' Lets ParentEnable be passed to Invoke with its Boolean argument.
    ''' </summary>
    Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub

    Private Sub showAdminPasswordInputView()
        ' Runs on the UI thread via Invoke; the dialog is modal to m_Parent.
        myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
    End Sub

    Private Sub ShowCommunicationSettingDialog()
        myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
    End Sub


    ''' <summary>
    ''' エラー終了していたら、エラーコードを返す
    ''' </summary>
    ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            ' False both after a failed run and before Execute has ever run.
            Return m_result
        End Get
    End Property

    ''' <summary>
    ''' 申請モジュールでエラーが発生した場合（エラーコードを取得するプロパティ）
    ''' </summary>
    Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' Reads the fault recorded by the last failed request or connection.
            Return m_Fault.faultcode
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = Value
        End Set
    End Property

    ''' <summary>
    ''' SDKでエラーが発生した場合（エラーコードを取得するプロパティ）
    ''' </summary>
    Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' 申請モジュールでエラーが発生した場合（エラーメッセージを取得するプロパティ）
    ''' </summary>
    Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    ''' <summary>
    ''' ログのファイル名
    ''' </summary>
    ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when there is no logger. After Execute the logger is closed
            ' but still assigned, so its FileName is returned.
            If Me.myLogger Is Nothing Then
                'ロガーがない
                Return ""
            End If
            Return Me.myLogger.FileName
        End Get
    End Property

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            ' Must be set before Execute, which uses it for every Invoke and dialog.
            m_Parent = Value
        End Set
    End Property


    ''' <summary>
    ''' ボックス削除オプション(UserBoxの有無)
    ''' </summary>
    WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            ' Stored only; Execute and WriteAuthDataforSuperRestore do not read it.
            myBoxDeleteOption = value
        End Set
    End Property

End Class
End Namespace
