' Runs a super-restore against a device: it connects, logs in, locks the device and, when the
' auth-data function is enabled, rewrites the authentication mode, tracks, users and box owners
' from the backup data held in DeviceDataB02. Execute drives the whole sequence. Every dialog, and
' every enabling or disabling of the parent form, is routed through m_Parent.Invoke, so Parent
' must be set before Execute runs. Device and DeviceManagementInfo must also be set first, because
' Execute reads m_targetDevice and m_DeviceManagementInfo immediately. Progress is reported
' through OnProgress and NextProgress, failures through LastError and m_Fault, and TaskEnd is
' raised from Execute's final cleanup.
Imports System
Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Gui.Utility

Namespace SdkLibV50.ComSequence
Public Class CSuperRestoreSequence
    Inherits CSdkSequence
    Implements IComExecutable


#Region "Member variable"
    ''' <summary>
    ''' Read back through ExecuteResult. Execute assigns True only at the end of a fully successful
    ''' run, and several failure paths assign False explicitly.
    ''' </summary>
    Private m_result As Boolean                                             '実行結果(正常終了Or異常終了)

    ''' <summary>
    ''' Form that owns the dialogs and is disabled while they are open. Every UI call in Execute
    ''' goes through its Invoke, so it must be set through Parent before Execute runs.
    ''' </summary>
    Private m_Parent As Form                                                '父フォーム
#End Region

#Region "Constructor"
    Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
        ' The logger created by the base constructor is closed and replaced, so this sequence
        ' writes to the named file in the given log folder.
        myLogger.Close()
        myLogger = Nothing
        myLogger = New CFileLogger(_LogFolder, _LogFileName)

    End Sub
#End Region


#Region "Event for ProgressCounter"
    ''' <summary>
    ''' Coarse progress in percent. Execute raises it with 10, 20 and 95, separately from the finer
    ''' NextProgress values.
    ''' </summary>
    Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
    Public Event OnProgress As OnProgressEventHandler
#End Region
#Region "Method of AuthData for SuperRestore"
    ''' <summary>
    ''' Writes the backup's authentication data to the device in a fixed order: auth mode, public
    ''' user, tracks, then users. Data is read from m_targetDevice.DeviceDataB02, while the on/off
    ''' switches come from _Device; Execute passes m_targetDevice itself, so both refer to the same
    ''' object. The first failing step sets LastError and returns False, and none of the later steps
    ''' run.
    ''' </summary>
    Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV50.CDevice) As Boolean
        Dim publicuserdata As CUserInfo
        Dim trackdata As CTrackInfoCollection
        Dim userdata As CUserInfoCollection

        '値コンバート
        userdata = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
        ' The registered users, the public user setting and the registered tracks are all
        ' extracted before any write, so every later step works from the same snapshot.
        publicuserdata = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
        trackdata = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

        '認証モードセット
        If Not WriteAuthentication() Then
            ' The auth-mode write runs unconditionally, and its failure stops the restore before
            ' any user or track is touched.
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If
        '管理者設定の書込を行う
        If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'パブリックユーザオンの場合

            If Not WritePublicUser() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

        End If
        Dim result As Boolean = True

        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
            '認証モードが外部サーバの場合は、外部サーバのシェアフォルダへアクセスを
            '試みるため、ユーザ情報登録が終わるまで、あるいは設定復元以降に行う必要があります。
            result = False
        End If

        ' NextProgress climbs through 30, 40, 60, 80 and 90 as the blocks below complete, after
        ' the 10 raised at the start of Execute.
        RaiseEvent NextProgress(30.0)

        ' Existing tracks are deleted before the backup's tracks are registered and their counters
        ' are set.
        If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'トラック管理オンの場合
            If Not DeleteTrackAll(False) Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            If Not RegistTrackSetting(trackdata) Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(40.0)

            If Not SetTrackCounter(trackdata) Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            '使用ボックス所有者変更（トラック-->グループ）
            result = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            If Not result Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

        End If

        ' Same pattern as for tracks: delete all users, register the backup's users under the
        ' backup's auth mode, then restore their counters.
        If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'ユーザ認証オンの時
            If Not DeleteUserAll(False) Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            RaiseEvent NextProgress(60.0)

            If Not RegistUserAuthSetting(userdata, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            RaiseEvent NextProgress(80.0)

            If Not SetUserCounter(userdata) Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If


            ' Card or biometric data is written only for these two exact method names, since
            ' String.Equals is case-sensitive; any other method skips this block. A Nothing
            ' DeviceAuthMethod throws here, and Execute's Catch turns that into
            ' ESDKLIBERROR.UNKNOWN.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                'カード認証のユーザ認証時
                result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)

                If Not result Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If

            ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                '生体認証のユーザ認証時

                Dim BiometricRegisterBufferCollection As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection


                BiometricRegisterBufferCollection = Nothing
                ' The biometric register list is built by the utility from the same backup user
                ' collection before it is written.
                BiometricRegisterBufferCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)

                result = WriteUserAuthData(BiometricRegisterBufferCollection)

                If Not result Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If

            End If

            RaiseEvent NextProgress(90.0)

            'ユーザ認証の所有者変更（パブリック（LocalHome）-->Privateに変更）
            result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
            If Not result Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If

        Return True

    End Function
    '変更先のユーザBOXをプライベートに変更する関数
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        ' Hands each box marked Private to the user who created it, adding a server index when the
        ' box's server is an entered authentication server.
        Dim strReq As String
        Dim strRes As String
        Dim retry As Integer = 0
        Dim timeout As Integer = 1000
        Dim ret As Boolean = True
        Dim server_index As Short
        ' Maps each server name to its Int16 server index, for entered servers only. A later entry
        ' with the same name overwrites an earlier one. Example: server A (index 2, entered) and
        ' server B (not entered) yield {A: 2}.
        Dim authserverlist As New Hashtable


        Try

            '2009/09/06
            'ユーザ登録時に追加したユーザのオーナー変更
            If Not oAuthenticationServerInfoList Is Nothing Then

                For Each s As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If s.IsEntry Then
                        ' Convert.ToInt16 throws OverflowException for an index outside the Int16
                        ' range, and the Catch below turns that into a False result.
                        authserverlist.Item(s.ServerName) = Convert.ToInt16(s.Index)
                    End If
                Next
            End If


            'パブリックボックス所有者プライベートユーザへ変更
            '共同所有者（ローカルホーム）に設定されているボックスを使用ユーザのプライベートへ変更

            For boxindex As Integer = 0 To oUserBoxList.Count - 1
                Dim box As CBoxInfo = oUserBoxList(boxindex)
                ' Only boxes whose attribute is exactly "Private" are reassigned; all other boxes
                ' are left alone.
                If box.ComInf.BoxAttribute.Attribute = "Private" Then

                    ' A Nothing ServerName makes Hashtable.Contains throw, which ends the loop
                    ' through the Catch with a False result.
                    If authserverlist.Contains(box.ServerName) Then
                        server_index = Convert.ToInt16(authserverlist.Item(box.ServerName))

                        ' UserName is escaped with SecurityElement.Escape so that characters such
                        ' as & or < cannot break the XML. The ServerIndex element is inserted as
                        ' raw markup through {3}. Example: a box created by a&b on server index 2
                        ' sends <UserName>a&amp;b</UserName><ServerIndex>2</ServerIndex>.
                        strReq = String.Format("<AppReqChangeUserBoxOwner>" & _
                              "<OperatorInfo>" & _
                               "<AuthKey>{0}</AuthKey>" & _
                               "</OperatorInfo>" & _
                               "<LockKey>{1}</LockKey>" & _
                                "<NewOwnerInfo>" & _
                                "<UserType>User</UserType>" & _
                                "<UserName>{2}</UserName>{3}" & _
                               "</NewOwnerInfo>" & _
                               "<BoxInfo>" & _
                               "<BoxID>{4}</BoxID>" & _
                               "</BoxInfo>" & _
                             "</AppReqChangeUserBoxOwner>", _
                             m_AuthKey, _
                             m_LockKey, _
                             System.Security.SecurityElement.Escape(box.CreateInf.UserName), _
                             String.Format("<ServerIndex>{0}</ServerIndex>", server_index.ToString), _
                             box.BoxID)

                    Else

                        ' The same request with {3} left empty, so no ServerIndex element is sent.
                        strReq = String.Format("<AppReqChangeUserBoxOwner>" & _
                              "<OperatorInfo>" & _
                               "<AuthKey>{0}</AuthKey>" & _
                               "</OperatorInfo>" & _
                               "<LockKey>{1}</LockKey>" & _
                                "<NewOwnerInfo>" & _
                                "<UserType>User</UserType>" & _
                                "<UserName>{2}</UserName>{3}" & _
                               "</NewOwnerInfo>" & _
                               "<BoxInfo>" & _
                               "<BoxID>{4}</BoxID>" & _
                               "</BoxInfo>" & _
                             "</AppReqChangeUserBoxOwner>", _
                             m_AuthKey, _
                             m_LockKey, _
                             System.Security.SecurityElement.Escape(box.CreateInf.UserName), _
                             "", _
                             box.BoxID)


                    End If

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", strReq)
                    ' Synchronous request, passing a retry count of 0 and a timeout of 1000 to
                    ' m_Req. The request and the reply are both logged around it.
                    strRes = m_Req.Request("AppReqChangeUserBoxOwner", retry, timeout, strReq)

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", strRes)
                    ' Overwritten for every box, so after the loop m_Response holds only the last
                    ' reply.
                    m_Response = strRes

                    '異常処理
                    If Not CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, box.BoxID, box.CreateInf.UserName)
                        If CanContinueBoxChange Then
                            Continue For
                        Else
                            Return False
                        End If
                    End If
                    log("ChangeBoxTypeToPrivate", True, box.BoxID, box.CreateInf.UserName)
                End If

            Next
        Catch ex As Exception
            ' Any exception stops the loop, and boxes already processed keep their new owner.
            ret = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try
        Return ret
    End Function

    '変更元のグループに設定されているボックスをグループに変更する関数
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        ' Hands each box marked Group to the track given by its TrackID, with the same request,
        ' logging and failure handling as ChangeBoxTypeToPrivate.
        Dim strReq As String
        Dim strRes As String
        Dim retry As Integer = 0
        Dim timeout As Integer = 1000
        Dim ret As Boolean = True
        Try

            'グループボックス所有者グループへ変更
            '共同所有者にグループが設定されているボックスをTrack-1へ変更
            For boxindex As Integer = 0 To oUserBoxList.Count - 1
                Dim box As CBoxInfo = oUserBoxList(boxindex)
                If box.ComInf.BoxAttribute.Attribute = "Group" Then
                    '使用ボックスの所有者をグループTrack-1に変更

                    strReq = String.Format("<AppReqChangeUserBoxOwner>" & _
                       "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                         "<NewOwnerInfo>" & _
                         "<UserType>Track</UserType>" & _
                         "<UserName>{2}</UserName>" & _
                         "<ServerIndex>1</ServerIndex>" & _
                         "<TrackID>{3}</TrackID>" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{4}</BoxID>" & _
                        "</BoxInfo>" & _
                      "</AppReqChangeUserBoxOwner>", _
                      m_AuthKey, _
                      m_LockKey, _
                      box.TrackID, _
                      box.TrackID, _
                      box.BoxID)


                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", strReq)
                    strRes = m_Req.Request("AppReqChangeUserBoxOwner", retry, timeout, strReq)

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", strRes)
                    m_Response = strRes

                    '異常処理
                    If Not CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        ' These log entries use the ChangeBoxTypeToPrivate_Group label and record
                        ' the TrackID where the private variant records a user name.
                        log("ChangeBoxTypeToPrivate_Group", False, box.BoxID, box.TrackID)
                        If CanContinueBoxChange Then
                            Continue For
                        Else
                            Return False
                        End If
                    End If
                    log("ChangeBoxTypeToPrivate_Group", True, box.BoxID, box.TrackID)
                End If
            Next
        Catch ex As Exception
            ret = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try
        Return ret
    End Function
#End Region

#Region "Property"
    ''' <summary>
    ''' Assembly Plugin用
    ''' Model固有のDeviceオブジェクトを取得、またはTypeLのDeviceオブジェクト指定します。
    ''' TypeLのDeviceオブジェクトを指定した場合は内部的にS506に変換されます。
    ''' </summary>
    ''' <remarks>TypeLのDeviceデータをS506形式に変換し設定します。</remarks>
    Public Property Device As DataObjectV50.CDevice Implements IComExecutable.Device
        Get
            ' Both accessors go through CDevice.Copy instead of handing m_targetDevice over
            ' directly. Setting Nothing throws on Value.Copy.
            Return m_targetDevice.Copy
        End Get

        Set(ByVal Value As DataObjectV50.CDevice)
            m_targetDevice = Value.Copy
        End Set
    End Property
    ''' <summary>
    ''' DeviceMangement情報を取得,または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            ' Like Device, both directions go through Copy, and setting Nothing throws.
            Return m_DeviceManagementInfo.Copy()
        End Get
        Set(ByVal value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value.Copy()
        End Set
    End Property
#End Region

#Region "Execution Method"
    ''' <summary>
    ''' Order of steps: optional password prompt, connect, login, support-function check, device
    ''' lock, audit-log check, then the auth-data restore when enabled. Every exit inside the Try,
    ''' including Exit Sub and exceptions, passes through the Finally, which unlocks, logs out,
    ''' writes the log footer and raises TaskEnd.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        Dim Status As EAuditLogStatus
        RaiseEvent OnProgress(10%)
        'レジストリ処理
        RaiseEvent NextProgress(10.0)

        'まず全ての処理を行うためにバックアップファイルから取得したDevice情報をBefore,Afterに設定する 
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy
        ' This runs after the After snapshot is taken, so m_AfterDeviceData keeps the pre-restore
        ' DeviceData, while DeviceData now holds the B02 backup that the card and biometric steps
        ' read.
        m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
        ' Reset here so the Finally can tell whether any step recorded an error.
        LastError = ESDKLIBERROR.NO_ERROR

        Try
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

            ' When the password is not saved, the prompt comes before any connection. Invoke waits
            ' for showAdminPasswordInputView to return, so myDialogResult is final by the time it
            ' is read. The parent form stays disabled between progressSuspend and progressResume.
            If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                '管理者パスワード保存機能オフの場合は、まず入力してもらう。
                frmAdminPasswordInputView = New AdminPasswordInputView
                '画面表示中フラグクリア
                Me.myDialogResult = DialogResult.None
                '画面表示データの設定
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                '一旦タイマーを停止する。
                progressSuspend()
                'フォームの表示
                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                ' Cancel ends the run with USER_CANCEL. progressResume runs first so that the
                ' parent form is enabled again.
                If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    'OKならデータ取り込み
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                '処理を再開する
                progressResume()
            End If

            'Connectを行う
            If Not Connect(m_DeviceManagementInfo) Then
                'HTTP-401(パスワード不一致)エラー判定
                If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                    'パスワード不一致 通信設定画面を表示
                    'フォームのインスタンス化
                    frmCommunicationSetting = New FCommunicationSetting
                    '画面表示中フラグクリア
                    Me.myDialogResult = DialogResult.None
                    '画面表示データの設定
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                    '一旦タイマーを停止する。
                    progressSuspend()
                    'フォームの表示
                    m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                    'キャンセル＝ＮＧ
                    If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    End If
                    '再開処理
                    progressResume()

                    'OKならデータ取り込み
                    m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                    '接続をやり直してみる。
                    If Not Connect(m_DeviceManagementInfo) Then
                        ' When the user chose not to save the OpenAPI credentials, they are
                        ' cleared after the retry whether it succeeds or fails.
                        If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If
                        LastError = ESDKLIBERROR.CONNECT
                        Exit Sub
                    End If
                    If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                    End If
                Else
                    ' Any connection failure other than a password mismatch ends the run without a
                    ' prompt.
                    m_LastError = ESDKLIBERROR.CONNECT
                    Exit Sub
                End If

            End If
            'ログインを行う。
            If Not Login() Then
                'ログインエラーの場合は管理者パスワード画面を表示
                'フォームのインスタンス化
                frmAdminPasswordInputView = New AdminPasswordInputView
                '画面表示中フラグクリア
                Me.myDialogResult = DialogResult.None
                '画面表示データの設定
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                '一旦タイマーを停止する。
                progressSuspend()
                'フォームの表示
                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    'OKならデータ取り込み
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                '処理を再開する
                progressResume()
                'もう一度ログイン
                If Not Login() Then
                    ' Only one re-prompt is offered, and a second login failure ends the run.
                    LastError = ESDKLIBERROR.LOGIN
                    m_result = False
                    Exit Sub
                End If
            End If
            ' Optional pause after login, repeated in the Finally after unlocking and after
            ' logout; a value of zero skips it.
            If AFTER_LOGIN_WAIT <> 0 Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            If Not GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If
            'デバイスロックを取得
            If Not EnterDeviceLock() Then
                ' ExitDeviceLock in the Finally runs on every exit from the Try, including exits
                ' before the lock was taken.
                LastError = ESDKLIBERROR.DEVICE_LOCK
                m_result = False
                Exit Sub
            End If

            'ログ残量（ログフルor残量わずか）のチェック
            If Not GetAuditLogStatus(Status) Then
                ' A failure to read the audit-log status is also reported as GET_SUPPORTFUNCTION.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If
            Dim OldForm As CMessageBox

            'ログフル警告画面の表示
            If Status = EAuditLogStatus.Full Then
                ' A full audit log shows an error box and ends the run.
                OldForm = New CMessageBox
                progressResume()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")

                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            ElseIf Status = EAuditLogStatus.NearFull Then
                ' For a nearly full log, the parent form is disabled while the Yes/No warning is
                ' open, and No cancels the run.
                OldForm = New CMessageBox
                progressSuspend()

                'ログニアフル警告画面表示後Yesが選択されていればそのまま続行
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Exit Sub
                End If
                progressResume()
            End If
            ' The auth-data restore runs only when this function is enabled in the management
            ' info. Otherwise the run succeeds once the checks above pass, without writing
            ' anything.
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.eSuperRestore_AuthData) Then
                RaiseEvent OnProgress(20%)
                '認証関連の情報をすべて書込む
                If Not WriteAuthDataforSuperRestore(m_targetDevice) Then
                    m_result = False
                    Exit Sub
                End If

                ' After writing, GetAuthData reads the device's auth data back, and a failed read
                ' also fails the run.
                RaiseEvent OnProgress(95%)
                '認証系の書込み後のデータを読みとる

                If Not GetAuthData() Then
                    m_result = False
                    Exit Sub
                End If
            End If
            ' The only place where m_result becomes True.
            m_result = True
            Exit Sub

        Catch ex As Exception
            ' An unexpected exception sets UNKNOWN, and m_result is not assigned here.
            LastError = ESDKLIBERROR.UNKNOWN
            Exit Sub
        Finally
            ' The cleanup has its own Try, so an exception skips the remaining cleanup steps but
            ' TaskEnd is still raised.
            Try
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    'なんらかのエラーが発生していればOpenAPIエラーを取得
                    GetLastOpenApiError()
                End If

                ExitDeviceLock()

                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The device status is read after the lock is released and before logout.
                GetDeviceStatus()

                Logout()

                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                Try
                    myLogger.Close()
                Catch ex As Exception

                End Try
            Catch ex As Exception

            Finally
                ' Raised even when the cleanup throws, so the caller is always told that the task
                ' ended.
                RaiseEvent TaskEnd()
            End Try
        End Try

    End Sub
    ''' <summary>進捗一時停止</summary>
    ''' <remarks></remarks>
    Private Sub progressSuspend()
        ' Pauses the progress display first, then disables the parent; progressResume undoes the
        ' two steps in reverse order.
        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), False)
    End Sub

    ''' <summary>進捗再開</summary>
    ''' <remarks></remarks>
    Private Sub progressResume()
        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), True)
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_result
        End Get
    End Property

    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' faultcode is stored as a string, so CInt throws InvalidCastException when it is not
            ' numeric.
            Return CInt(Me.m_Fault.faultcode)
        End Get
        Set(ByVal value As Integer)
            Me.m_Fault.faultcode = CStr(value)
        End Set
    End Property
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return Me.m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            Me.m_LastError = value
        End Set
    End Property
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return Me.m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            Me.m_Fault.faultstring = Value
        End Set
    End Property
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists.
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property
    ''' <summary>
    ''' IComExecutableインターフェースで定義している状態値を設定するためのイベントハンドラです。
    ''' </summary>
    Public Event NextProgress(ByVal newstatus As Double) Implements IComExecutable.NextProgress
    ''' <summary>
    ''' 呼び出し元で生成・設定されたParentコントロールを取得、または親コントロールを設定します。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent

        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    Public Event PauseProgress(ByVal Start As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' Raised only from Execute's Finally. Because it is Private, handlers reach it only through
    ''' the interface event it implements.
    ''' </summary>
    Private Event TaskEnd() Implements IComExecutable.TakEnd


#End Region

#Region "Method"
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub


#End Region

#Region "Private Member"

    Private myDialogResult As DialogResult
    ''' <summary>
    ''' 管理者パスワード入力画面
    ''' </summary>
    ''' <remarks></remarks>
    Private frmAdminPasswordInputView As AdminPasswordInputView
    Private frmCommunicationSetting As FCommunicationSetting

    ''' <summary>
    ''' Runs on the parent's thread through m_Parent.Invoke. The modal result is stored in
    ''' myDialogResult, where Execute reads it once Invoke returns.
    ''' </summary>
    Private Sub showAdminPasswordInputView()
        myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
    End Sub
    Private Sub ShowCommunicationSettingDialog()
        Me.myDialogResult = Me.frmCommunicationSetting.ShowDialog(m_Parent)
    End Sub


#End Region
#Region "Event for Next Device"
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
#End Region

    ''' <summary>
    ''' Write-only; myBoxDeleteOption holds E_Public until this property is set.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#Region "Delegate"
    Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
    Public Delegate Sub showMessageDelegate()
#End Region

End Class
End Namespace
