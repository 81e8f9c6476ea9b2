' Restores a device's authentication data, box ownership included, from the B02 data set held in a
' device object. It sends the data as XML requests from a background task, and a parent form shows
' its dialogs. Execute makes the B02 copy the working data, connects and logs in, and shows modal
' password dialogs on the parent form's thread when needed. It then reads device functions, locks
' the device and checks audit log capacity before calling WriteAuthDataforSuperRestore. That
' method clears and re-registers tracks and users, then reassigns group and private box owners
' through ChangeBoxTypeToGroup and ChangeBoxTypeToPrivate. Progress goes out through OnProgress
' and NextProgress, and Execute's Finally block unlocks, logs out, writes the log footer and
' raises TaskEnd.
Imports DRADEVIO.bt.psa.v4.Container
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Service
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.SystemInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Setting.AuthProperty
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Converter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Constant
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComConverter.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility

Namespace SdkLibV67.ComSequence

''' <summary>
''' SuperRestoreシーケンスクラス
''' </summary>
''' <remarks> </remarks>
Public Class CSuperRestoreSequence
    Inherits CSdkSequence
    Implements IComExecutable

    ''' <summary>
    ''' Starts False and becomes True only when Execute gets through the whole write phase;
    ''' ExecuteResult returns it.
    ''' </summary>
    Private m_result As Boolean
    ''' <summary>
    ''' Must be set through Parent before Execute, because every dialog and every enable or disable
    ''' of the form is marshalled through its Invoke.
    ''' </summary>
    Private m_Parent As Windows.Forms.Form
    ''' <summary>
    ''' Gets coarse steps from Execute (10, 20, 95), while NextProgress gets the finer steps,
    ''' including those raised inside WriteAuthDataforSuperRestore (30 to 90).
    ''' </summary>
    Public Event OnProgress(ByVal percentage As Integer)
    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
    Public Event PauseProgress(ByVal [Resume] As Boolean) Implements IComExecutable.PauseProgress
    Private Event TaskEnd() Implements IComExecutable.TakEnd
    ''' <summary>
    ''' The dialog helpers write this on the UI thread and Execute reads it after Invoke returns. It
    ''' is reset to None before each dialog so an earlier Cancel is not read again.
    ''' </summary>
    Private myDialogResult As Windows.Forms.DialogResult
    Private frmAdminPasswordInputView As AdminPasswordInputView
    Private frmCommunicationSetting As FCommunicationSetting
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolder">ログ出力先フォルダパス</param>
    ''' <param name="_LogFileName">ログファイル名</param>
    ''' <remarks> </remarks>
    Public Sub New( _
        ByVal _LogFolder As String, _
        ByVal _LogFileName As String, _
        ByVal _DataFolder As String _
    )
        MyBase.New(_LogFolder, _DataFolder)
        ' 一旦ディフォルトのログを閉じ、正しいログファイル名で再作成する
        Me.myLogger.Close()
        Me.myLogger = Nothing
        ' The FileName of this replacement logger is what LogFileName reports, and Execute closes
        ' this logger in its Finally block.
        Me.myLogger = New CFileLogger(_LogFolder, _LogFileName)
    End Sub

    ''' Box番号変更にてAuth情報上書きを行う
    Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean
        '登録ユーザー一覧を作成
        Dim _registeredUserList As CUserInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
        'パブリックユーザー設定を取得
        Dim _targetUser As CUserInfo = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
        '登録トラックデータを作成
        Dim _registetredTrackList As CTrackInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

        '認証設定の書き込みを行う
        If WriteAuthentication() = False Then
            ' Each step that fails sets LastError to that step's code and returns False at once,
            ' so the later steps are never sent. Execute passes m_targetDevice as _Device, so the
            ' on/off checks and the lists read above come from the same object.
            Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If

        'パブリックユーザー設定
        If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then
            If WritePublicUser() = False Then
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
        End If

        Dim _TrackwriteErrOccurred As Boolean = True
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
            _TrackwriteErrOccurred = False
        End If

        ' Reached once the authentication settings, and the public user when enabled, have been
        ' written.
        RaiseEvent NextProgress(30)
        'トラック書込み
        If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then
            'トラック削除
            If DeleteTrackAll(False) = False Then
                Me.LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            ' Order matters here: tracks are deleted, then the saved list is registered, then
            ' counters are set, and only then are group boxes reassigned, because their new owner
            ' is given by TrackID.
            If RegistTrackSetting(_registetredTrackList) = False Then
                Me.LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If
            RaiseEvent NextProgress(40)
            If SetTrackCounter(_registetredTrackList) = False Then
                Me.LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If
            ' Runs only inside the track-management branch, so group boxes keep their owners when
            ' track management is off.
            If ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If

        ' Uses the same delete, register, counter and box-owner order as the track branch, but for
        ' users.
        If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True Then
            'ユーザー削除
            If DeleteUserAll(False) = False Then
                Me.LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If
            RaiseEvent NextProgress(60)
            If RegistUserAuthSetting(_registeredUserList, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False Then
                Me.LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If
            RaiseEvent NextProgress(80)
            If SetUserCounter(_registeredUserList) = False Then
                Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If
            ' The exact string decides the case. "CardAuth" writes the full user collection,
            ' "BiometricAuth" writes a list derived from it, and any other method writes no
            ' per-user auth data. DeviceData holds a copy of DeviceDataB02 from Execute's set-up
            ' step, so both sources reflect B02.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                If WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False) = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                Dim _implicitRegistedUserList As CUserInfoCollection = Nothing
                _implicitRegistedUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)

                If WriteUserAuthData(_implicitRegistedUserList, False) = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If
            RaiseEvent NextProgress(90)
            ' Private boxes are reassigned last, after the users they are handed to have been
            ' registered.
            If ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) = False Then
                Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Walks the box list and, for each box whose attribute is exactly "Private", sends
    ''' AppReqChangeUserBoxOwner to make the box's creator its user owner. It returns True unless an
    ''' exception occurs or a rejected request meets CanContinueBoxChange = False; when that flag is
    ''' True, rejected boxes are logged and skipped.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        Dim _result As Boolean
        ' The same sequence number and timeout are passed to m_Req.Request for every box.
        Dim seq As Integer = 0
        Dim timeOut As Integer = 1000
        Dim msg As String
        Dim res As String
        _result = True

        Try

            Dim ServerIndex As Int16
            ' Maps ServerName to Int16 index for entered servers only, and a repeated name keeps
            ' the last index. Example: A (index 2, entry) and B (index 3, not entry) give {A: 2},
            ' so a box on A gets ServerIndex 2 and a box on B gets none.
            Dim htServerIdx As New Hashtable
            ' When the server list is Nothing the table stays empty, so every private box is sent
            ' without a ServerIndex element.
            If oAuthenticationServerInfoList IsNot Nothing Then
                For Each moAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If moAuthenticationServerInfo.IsEntry Then
                        ' An index outside the Int16 range throws OverflowException, which the
                        ' Catch turns into a False result before any box is sent.
                        htServerIdx(moAuthenticationServerInfo.ServerName) = Convert.ToInt16(moAuthenticationServerInfo.Index)
                    End If
                Next
            End If

            ' A Nothing box list throws here and is caught, so the method returns False.
            For i = 0 To oUserBoxList.Count - 1
                Dim mBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                ' The comparison is an ordinal, case-sensitive match, so "private" would not be
                ' treated as a private box.
                If mBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    If htServerIdx.Contains(mBoxInfo.ServerName) Then
                        ServerIndex = Convert.ToInt16(htServerIdx(mBoxInfo.ServerName))

                        '要求メッセージ作成
                        msg = String.Format("<AppReqChangeUserBoxOwner>" + _
                                          "<OperatorInfo>" + _
                                              "<AuthKey>{0}</AuthKey>" + _
                                          "</OperatorInfo>" + _
                                          "<LockKey>{1}</LockKey>" + _
                                          "<NewOwnerInfo>" + _
                                              "<UserType>User</UserType>" + _
                                              "<UserName>{2}</UserName>" + _
                                              "{3}" + _
                                          "</NewOwnerInfo>" + _
                                          "<BoxInfo>" + _
                                              "<BoxID>{4}</BoxID>" + _
                                          "</BoxInfo>" + _
                                      "</AppReqChangeUserBoxOwner>", _
                                          m_AuthKey, _
                                          m_LockKey, _
                                          System.Security.SecurityElement.Escape(mBoxInfo.CreateInf.UserName), _
                                          String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), _
                                          mBoxInfo.BoxID)
                    Else
                        '要求メッセージ作成
                        msg = String.Format("<AppReqChangeUserBoxOwner>" + _
                                          "<OperatorInfo>" + _
                                              "<AuthKey>{0}</AuthKey>" + _
                                          "</OperatorInfo>" + _
                                          "<LockKey>{1}</LockKey>" + _
                                          "<NewOwnerInfo>" + _
                                              "<UserType>User</UserType>" + _
                                              "<UserName>{2}</UserName>" + _
                                              "{3}" + _
                                          "</NewOwnerInfo>" + _
                                          "<BoxInfo>" + _
                                              "<BoxID>{4}</BoxID>" + _
                                          "</BoxInfo>" + _
                                      "</AppReqChangeUserBoxOwner>", _
                                          m_AuthKey, _
                                          m_LockKey, _
                                          System.Security.SecurityElement.Escape(mBoxInfo.CreateInf.UserName), _
                                          "", _
                                          mBoxInfo.BoxID)
                    End If

                    Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", msg)
                    ' The request runs synchronously, so boxes are changed one at a time in list
                    ' order.
                    res = m_Req.Request("AppReqChangeUserBoxOwner", seq, timeOut, msg)
                    Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", res)
                    ' Only the response for the most recent box is kept in m_Response.
                    m_Response = res

                    ' The parsed fault is kept in m_Fault, which LastSdkErrorInfo and
                    ' LastOpenAPIErrorDetail expose to the caller.
                    If Not (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, mBoxInfo.BoxID, mBoxInfo.CreateInf.UserName)
                        ' Decides between skipping the failed box and stopping the whole loop with
                        ' a False result.
                        If CanContinueBoxChange = True Then
                            Continue For
                        Else
                            _result = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate", True, mBoxInfo.BoxID, mBoxInfo.CreateInf.UserName)
                    End If
                End If
            Next
        Catch ex As Exception
            ' Owner changes already accepted for earlier boxes stay on the device. The result only
            ' reports that the pass did not finish.
            _result = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try

        Return _result

    End Function

    ''' <summary>
    ''' For each box whose attribute is exactly "Group", sends AppReqChangeUserBoxOwner with a Track
    ''' owner. The box's TrackID fills both UserName and TrackID, and ServerIndex is fixed at 1.
    ''' Failure and continue rules match ChangeBoxTypeToPrivate, and the log entries use the tag
    ''' ChangeBoxTypeToPrivate_Group.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim _result As Boolean
        Dim seq As Integer = 0
        Dim timeOut As Integer = 1000
        Dim msg As String
        Dim res As String
        _result = True

        Try

            For i = 0 To oUserBoxList.Count - 1
                Dim mBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                ' Only group boxes are touched here; private boxes wait for the user branch.
                If mBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    '要求メッセージ作成
                    msg = String.Format("<AppReqChangeUserBoxOwner>" + _
                                      "<OperatorInfo>" + _
                                          "<AuthKey>{0}</AuthKey>" + _
                                      "</OperatorInfo>" + _
                                      "<LockKey>{1}</LockKey>" + _
                                      "<NewOwnerInfo>" + _
                                          "<UserType>Track</UserType>" + _
                                          "<UserName>{2}</UserName>" + _
                                          "<ServerIndex>1</ServerIndex>" + _
                                          "<TrackID>{3}</TrackID>" + _
                                      "</NewOwnerInfo>" + _
                                      "<BoxInfo>" + _
                                          "<BoxID>{4}</BoxID>" + _
                                      "</BoxInfo>" + _
                                  "</AppReqChangeUserBoxOwner>", _
                                      m_AuthKey, _
                                      m_LockKey, _
                                      mBoxInfo.TrackID, _
                                      mBoxInfo.TrackID, _
                                      mBoxInfo.BoxID)

                    ' Request and response are written to the XML log around each call, so a
                    ' failed box can be matched to its exact message.
                    Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", msg)
                    res = m_Req.Request("AppReqChangeUserBoxOwner", seq, timeOut, msg)
                    Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", res)
                    m_Response = res

                    If Not (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate_Group", False, mBoxInfo.BoxID, mBoxInfo.TrackID)
                        If CanContinueBoxChange = True Then
                            Continue For
                        Else
                            _result = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate_Group", True, mBoxInfo.BoxID, mBoxInfo.TrackID)
                    End If
                End If
            Next
        Catch ex As Exception
            _result = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try

        Return _result

    End Function

#Region "IComExecutable メンバー"
    ''' <summary>
    ''' Both accessors copy, so changes the caller makes after setting do not reach the sequence.
    ''' Edits made to a returned device are not written back either. Setting Nothing throws when
    ''' Copy is called.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return Me.m_targetDevice.Copy
        End Get
        Set(ByVal value As CDevice)
            Me.m_targetDevice = value.Copy
        End Set
    End Property

    ''' <summary>
    ''' Copies in both directions, like Device. After Execute, the getter shows any credentials
    ''' Execute entered or cleared.
    ''' </summary>
    Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo.Copy
        End Get
        Set(ByVal value As DeviceManagement.CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = value.Copy
        End Set
    End Property

    ''' <summary>
    ''' Blocks the calling thread through network calls, sleeps and Invoke round-trips, so it is
    ''' meant for a background task while m_Parent's thread shows the dialogs.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        '==============================================
        'Part1:通信オブジェクトの初期化
        '==============================================
        RaiseEvent OnProgress(10)

        RaiseEvent NextProgress(10)

        '前処理
        'デバイスデータのデバイスデータB1型をバックアップして、B2型でシーケンス処理が行える状態とする
        '(この処理はSuuperRestoreシーケンス用のEWデータ生成処理 Restoreと逆であることに注意)
        Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy
        ' Keeps the current DeviceData before it is overwritten on the next line.
        Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy
        ' From here on, every base method that reads DeviceData works on a copy of the B02 data.
        Me.m_targetDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy

        ' Cleared so the Finally block's NO_ERROR check reflects only this run.
        Me.LastError = ESDKLIBERROR.NO_ERROR
        Try
            '==============================================
            'Part2:通信開始
            '==============================================
            Me.myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

            'パスワードの保存設定
            If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                'パスワード入力フォームを表示する
                Me.frmAdminPasswordInputView = New AdminPasswordInputView
                ' Reset before the dialog so a result left from an earlier dialog cannot be
                ' mistaken for this one.
                myDialogResult = Windows.Forms.DialogResult.None
                frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                ' Disables the parent form and pauses progress before the modal dialog, and each
                ' exit path below resumes it.
                Me.progressSuspend()
                ' Invoke waits until the dialog closes, so myDialogResult is already set when it
                ' is checked next.
                Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                ' キャンセルの場合は処理しない
                If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                    Me.progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    ' Takes the edited management info from the dialog so Connect uses the
                    ' password just entered.
                    Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                End If
                Me.progressResume()
            End If

            'デバイスとの通信接続を確立
            If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                'コネクション失敗の場合パスワードのミスマッチを確認する
                If COapError.PasswordMismatch.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                    'パスワードエラーの場合、パスワード入力フォームを表示する
                    Me.frmCommunicationSetting = New FCommunicationSetting
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmCommunicationSetting.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                    Me.progressSuspend()
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))
                    ' キャンセルの場合は処理しない
                    If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    End If
                    Me.progressResume()
                    Me.m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                    ' Only one retry is made. Whether it succeeds or fails, OpenAPI credentials
                    ' are blanked in memory when the user chose not to save them.
                    If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                        If Not Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = String.Empty
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = String.Empty
                        End If
                        Me.LastError = ESDKLIBERROR.CONNECT
                        Exit Sub
                    Else
                        If Not Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = String.Empty
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = String.Empty
                        End If
                    End If
                Else
                    ' Ends the run with CONNECT when the failure was not a password mismatch.
                    Me.m_LastError = ESDKLIBERROR.CONNECT
                    Exit Sub
                End If
            End If
            'OpenAPIサーバにログイン
            If Me.Login() = False Then
                'ログインエラーの場合、パスワード入力フォームを表示する（自分で入力して判定）
                Me.frmAdminPasswordInputView = New AdminPasswordInputView
                ' 再入力時にもパスワード自動保存などの処理を反映させる
                myDialogResult = Windows.Forms.DialogResult.None
                ' The dialog gets the current info, so a retry keeps options such as password
                ' saving.
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                Me.progressSuspend()
                Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                ' キャンセルの場合は処理しない
                If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                    Me.progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                End If
                Me.progressResume()
                ' 再ログイン
                If Me.Login() = False Then
                    Me.LastError = ESDKLIBERROR.LOGIN
                    m_result = False
                    Exit Sub
                End If
            End If

            ' Thread.Sleep takes milliseconds, and a zero setting skips the pause.
            If AFTER_LOGIN_WAIT <> 0 Then
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            'デバイス性能の取得
            If Me.GetDeviceInfo_SupportFunction() = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If

            '==============================================
            'Part3:デバイスロック
            '==============================================
            If Me.EnterDeviceLock = False Then
                Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                m_result = False
                Exit Sub
            End If

            '==============================================
            'Part4: 書き込み可能壱覧エントリー数を確認
            '==============================================
            Dim _LogStatus As EAuditLogStatus
            ' A failure to read the audit log status is reported with the GET_SUPPORTFUNCTION
            ' code.
            If Me.GetAuditLogStatus(_LogStatus) = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If
            ' Full shows an error and ends the run as USER_CANCEL. NearFull asks yes or no with
            ' the parent disabled, and No ends the run the same way. Normal continues.
            Select Case _LogStatus
                Case EAuditLogStatus.Full
                    Dim _error As New CMessageBox
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Exit Sub
                Case EAuditLogStatus.NearFull
                    Dim _warning As New CMessageBox
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        m_result = False
                        Exit Sub
                    End If
                    progressResume()
                Case EAuditLogStatus.Normal
                    ' 何もしない
            End Select

            '==============================================
            'Part7:各オブジェクトの設定を行う
            '==============================================
            If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.UserAuth) Then
                RaiseEvent OnProgress(20)
                If WriteAuthDataforSuperRestore(Me.m_targetDevice) = False Then
                    m_result = False
                    Exit Sub
                End If
                RaiseEvent OnProgress(95)
                ' Reads the authentication data back after writing. If that fails, the run counts
                ' as failed even though the writes went through.
                If Me.GetAuthData = False Then
                    m_result = False
                    Exit Sub
                End If
            End If

            '全ての処理正常終了
            m_result = True
            Exit Sub
        Catch ex As Exception
            ' m_result is not set here, so ExecuteResult keeps its earlier value, False on a first
            ' run.
            Me.LastError = ESDKLIBERROR.UNKNOWN
            Exit Sub
        Finally
            ' Cleanup runs in a fixed order. OpenAPI error details are fetched only on failure,
            ' then come unlock, wait, status, logout, wait, footer and logger close. Cleanup
            ' exceptions are swallowed so the inner Finally still raises TaskEnd.
            Try
                If Not Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    Me.GetLastOpenApiError()
                End If
                Me.ExitDeviceLock()
                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                Me.GetDeviceStatus()
                Me.Logout()
                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' Chooses the footer text from LastError, so a cancel also gets the error footer.
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                Try
                    ' Kept in its own Try so a failing Close cannot skip the footer logic or
                    ' TaskEnd.
                    myLogger.Close()
                Catch ex As Exception

                End Try
            Catch ex As Exception
            Finally
                RaiseEvent TaskEnd()
            End Try
        End Try

    End Sub

    ''' <summary>親スレッドを無効にする(バックグラウンドタスクのみからの呼び出し可能)</summary>
    Private Sub progressSuspend()
        ' Pauses the progress display first, then disables the parent on its own thread.
        ' progressResume does the same two steps in reverse.
        RaiseEvent PauseProgress(False)
        Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), New Object() {False})
    End Sub

    ''' <summary>親スレッドを有効にする(バックグラウンドタスクのみからの呼び出し可能)</summary>
    Private Sub progressResume()
        ' Re-enables the parent before resuming progress, so the form is usable again when the
        ' progress display restarts.
        Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), New Object() {True})
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' Reads m_result, which only Execute sets.
    ''' </summary>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_result
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes m_Fault directly, so the value comes from whichever request or connection
    ''' failed last.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return m_Fault.faultcode
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the same m_LastError that Execute sets, either directly or through LastError.
    ''' </summary>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the fault string from the same m_Fault as LastSdkErrorInfo.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(ByVal value As String)
            m_Fault.faultstring = value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when no logger exists.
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

    ''' <summary>
    ''' Must be a form with a live handle for the Invoke calls in Execute, progressSuspend and
    ''' progressResume.
    ''' </summary>
    Public Property Parent() As Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on the parent's thread through RestoreDelegate, because a form's Enabled must be
    ''' changed on its own thread.
    ''' </summary>
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub

    ''' <summary>
    ''' Shows the password dialog modally, owned by the parent, and stores its result for Execute to
    ''' read after Invoke returns.
    ''' </summary>
    Private Sub showAdminPasswordInputView()
        myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
    End Sub

    Private Sub ShowCommunicationSettingDialog()
        ' Same pattern as showAdminPasswordInputView, for the communication settings dialog shown
        ' after a password mismatch.
        myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
    End Sub

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region

#Region "IComExecutable メンバー"

    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Its signature matches ParentEnable, so the Boolean can be passed to Invoke as an object
    ''' array.
    ''' </summary>
    Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
    ''' <summary>
    ''' Matches the parameterless dialog helpers that Execute runs through m_Parent.Invoke.
    ''' </summary>
    Public Delegate Sub showMessageDelegate()

End Class


End Namespace
