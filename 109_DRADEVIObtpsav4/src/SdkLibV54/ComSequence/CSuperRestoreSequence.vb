' Restores authentication data and box ownership to one device. Execute asks for admin or
' communication credentials on the parent form's thread when needed. It then connects, logs in,
' locks the device and checks the audit log. If the Security function is loaded,
' WriteAuthDataforSuperRestore rewrites auth settings, tracks, users and box owners from the
' DeviceDataB02 snapshot held in m_targetDevice. Progress goes out through events, and each dialog
' pauses progress and disables the parent form around it. The Finally block releases the lock,
' logs out, writes the log footer and raises TakEnd whether or not the sequence succeeded, and
' callers read the outcome back through ExecuteResult, LastErrorInfo and the fault properties.
Imports DRADEVIO.bt.psa.v4.SdkLibV54.ComInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Converter
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV54.ComSequence
'<summary>
'以下のシーケンスを管理する汎用クラス。
'  スーパーリストア
'</summary>
'<remarks>スーパーリストアシーケンスを指す略語</remarks>
Public Class CSuperRestoreSequence
    Inherits DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CSdkSequence
    Implements IComExecutable

    '<summary>処理が成功したかどうか</summary>
    Private m_result As Boolean

    '<summary>親フォーム</summary>
    Private m_Parent As System.Windows.Forms.Form

    '<summary>新通知用デリゲート</summary>    NEW
    Public Event OnProgress As OnProgressEventHandler

    '<summary>セキュリティ通知用デリゲート</summary>    NEW
    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

    '<summary>セキュリティ通知用デリゲート</summary>
    Public Event PauseProgress(ByVal IsCompleted As Boolean) Implements IComExecutable.PauseProgress

    ' <summary>右ボタン押下通知用デリゲート</summary>
    Private Event TakEnd() Implements IComExecutable.TakEnd

    '<summary>シーケンス中各画面呼び出し結果</summary>
    Private myDialogResult As DialogResult

    '<summary>SDKライブラリパスワード違いの時に表示するダイアログ名</summary>
    Private frmAdminPasswordInputView As AdminPasswordInputView

    '<summary>SDKライブラリパスワード違いの時に表示するダイアログ名</summary>
    Private frmCommunicationSetting As FCommunicationSetting


    '<summary>次の機器の処理に移行する通知用デリゲート</summary>
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Stays E_Public until a caller assigns another value through BoxDeleteOption.
    ''' </summary>
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' The logger built by the base constructor is closed and dropped first, then replaced by a
    ''' CFileLogger, so this sequence logs to _LogFileName in _LogFolder.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
        MyBase.myLogger.Close()
        MyBase.myLogger = Nothing
        MyBase.myLogger = New DRADEVIO.bt.psa.v4.SdkLibV54.Logger.CFileLogger(_LogFolder, _LogFileName)
    End Sub

    ''' <summary>
    ''' 4.2のスーパーリストア
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks>20110118 #0005511を解決するため新規追加</remarks>
    Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice) As Boolean
        '機器に存在するユーザー・Track
        Dim PublicUserSetting As CUserInfo
        ' The users, public setting and tracks to restore are read from the DeviceDataB02 snapshot
        ' of m_targetDevice before anything is written; the later steps replay them onto the
        ' device.
        Dim regiedata As CUserInfoCollection = _
            CAuthDataUtility.GetRegisteredData( _
            m_targetDevice.DeviceDataB02.Authentication.UserCollection)
        PublicUserSetting = _
            CAuthDataUtility.GetPublicUserSetting( _
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
        Dim RegisteredTrackinfo As CTrackInfoCollection = _
            CAuthDataUtility.GetRegisteredData( _
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

        '認証設定をセット
        If WriteAuthentication() = False Then
            ' Auth settings are written first. From here on, every failed step sets its own
            ' LastError and returns False at once, and the writes already made stay on the device.
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If

        'Public権限設定
        If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) AndAlso WritePublicUser() = False Then
            ' AndAlso skips WritePublicUser when isPublicOn is false for the passed device's
            ' settings, so the public user is written only when public access is on.
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If

        '取得した機器のデータを書き込んでリストアする
        Dim IsNotAuthTypeServer As Boolean = True
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = True Then
            '認証の種類がサーバー認証の場合
            IsNotAuthTypeServer = False
        End If

        Dim changeResult As Boolean
        Dim result As Boolean
        Dim biometricUserList As CUserInfoCollection

        ' Progress inside this method runs through 30, 40, 60, 80 and 90; Execute reports 20
        ' before the call and 95 after it.
        RaiseEvent NextProgress(30)

        ' The track block runs only when track management is on. Group boxes are handed to a
        ' TrackID, so the tracks and their counters must be registered before ChangeBoxTypeToGroup
        ' runs.
        If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then

            '0016045: Usageのリストアに失敗したTrackIDが残る場合がある
            If DeleteTrackAll(False) = False Then
                ' Every track is deleted before registration, so no TrackID that is absent from
                ' the snapshot remains on the device.
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            If RegistTrackSetting(RegisteredTrackinfo) = False Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(40)
            If SetTrackCounter(RegisteredTrackinfo) = False Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            ' The Group boxes of the snapshot's UserBoxList get their tracks as owners.
            changeResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

            If changeResult = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

        End If

        ' The user block runs only when user authentication is on. It deletes all users, registers
        ' the snapshot users with the passed device's AuthMode, restores their counters, writes
        ' card or biometric data, and finally hands Private boxes back to their creators.
        If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then

            If DeleteUserAll(False) = False Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            RaiseEvent NextProgress(60)
            ' Users are registered with the AuthMode of _Device, not of m_targetDevice's snapshot.
            If RegistUserAuthSetting(regiedata, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            RaiseEvent NextProgress(80)
            ' User counters are restored from the same regiedata list that was just registered.
            If SetUserCounter(regiedata) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            ' DeviceAuthMethod picks the extra data to write. "CardAuth" writes DeviceData's user
            ' collection as it is, and "BiometricAuth" first builds a list with
            ' CreateBiometricRegiserUserList_Au102_Restore. Any other value writes neither.
            ' Execute has already set DeviceData to a copy of DeviceDataB02, so both lists come
            ' from the snapshot.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                If result = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                biometricUserList = Nothing
                biometricUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                result = WriteUserAuthData(biometricUserList, False)
                If result = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If

            RaiseEvent NextProgress(90)
            ' Private boxes are reassigned last, after their owners exist. The server list lets
            ' boxes owned by server users carry their ServerIndex.
            result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)

            If result = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

        End If
        ' Reached only when every enabled block succeeded. With neither tracks nor user auth on,
        ' only the auth setting and the public user have been written.
        Return True
    End Function


    ''' <summary>
    ''' For each box whose attribute is "Private", sends AppReqChangeUserBoxOwner naming the box
    ''' creator's UserName as the new owner of type User. Returns True unless a response is not an
    ''' Ack while CanContinueBoxChange is False, or an exception occurs.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        Dim StartId As Integer = 0
        Dim EndId As Integer = 1000
        ' The result starts as True, and only a stopping failure or an exception sets it to False.
        ChangeBoxTypeToPrivate = True
        Dim request As String
        Dim response As String
        Dim ServerIndex As Int16

        Try
            'ｻｰﾊﾞｰユーザーの情報を取得する
            Dim hsAuthenticationServerInfoList As New Hashtable

            ' Maps ServerName to Index for the servers whose IsEntry is true. Setting Item
            ' overwrites, so a duplicate name keeps the last index. A Nothing list leaves the map
            ' empty, and every box then goes through the branch without a ServerIndex.
            If Not oAuthenticationServerInfoList Is Nothing Then
                For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If oAuthenticationServerInfo.IsEntry() Then
                        hsAuthenticationServerInfoList.Item(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                    End If
                Next
            End If

            ' An empty box list sends no request and returns True.
            For i As Integer = 0 To oUserBoxList.Count - 1
                '個人BOXのみ処理
                If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                    '一旦承認者間とする（スーパーリストアでユーザの指定はない）

                    If hsAuthenticationServerInfoList.Contains(oUserBoxList(i).ServerName) = True Then
                        ' For example, if the box's ServerName "srvA" maps to Index 2,
                        ' NewOwnerInfo carries <ServerIndex>2</ServerIndex>.
                        ' SecurityElement.Escape keeps characters such as & or < in the user name
                        ' from breaking the XML.
                        ServerIndex = Convert.ToInt16(hsAuthenticationServerInfoList(oUserBoxList(i).ServerName))
                        request = String.Format("<AppReqChangeUserBoxOwner>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<LockKey>{1}</LockKey>" _
                                        & "<NewOwnerInfo>" _
                                        & "<UserType>User</UserType>" _
                                        & "<UserName>{2}</UserName>" _
                                        & "{3}" _
                                        & "</NewOwnerInfo>" _
                                        & "<BoxInfo>" _
                                        & "<BoxID>{4}</BoxID>" _
                                        & "</BoxInfo>" _
                                        & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxList(i).CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), oUserBoxList(i).BoxID)

                    Else

                        ' Same request with an empty fourth placeholder, so no ServerIndex element
                        ' is sent and the owner is named by user name alone.
                        request = String.Format("<AppReqChangeUserBoxOwner>" _
                                                & "<OperatorInfo>" _
                                                & "<AuthKey>{0}</AuthKey>" _
                                                & "</OperatorInfo>" _
                                                & "<LockKey>{1}</LockKey>" _
                                                & "<NewOwnerInfo>" _
                                                & "<UserType>User</UserType>" _
                                                & "<UserName>{2}</UserName>" _
                                                & "{3}" _
                                                & "</NewOwnerInfo>" _
                                                & "<BoxInfo>" _
                                                & "<BoxID>{4}</BoxID>" _
                                                & "</BoxInfo>" _
                                                & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxList(i).CreateInf.UserName), "", oUserBoxList(i).BoxID)

                    End If

                    ' Request and response are both written to the XML log, and m_Response keeps
                    ' the latest response for later error reporting.
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", request)
                    response = m_Req.Request("AppReqChangeUserBoxOwner", StartId, EndId, request)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", response)
                    m_Response = response

                    ' On a non-Ack response the fault is kept in m_Fault and the box is logged as
                    ' failed. With CanContinueBoxChange the loop moves on and the result stays
                    ' True. Otherwise the result becomes False and the remaining boxes are left
                    ' unchanged.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Me.log("ChangeBoxTypeToPrivate", False, oUserBoxList(i).BoxID, oUserBoxList(i).CreateInf.UserName)
                        If CanContinueBoxChange = True Then
                            Continue For
                        End If
                        ChangeBoxTypeToPrivate = False
                        Exit For
                    End If
                    Me.log("ChangeBoxTypeToPrivate", True, oUserBoxList(i).BoxID, oUserBoxList(i).CreateInf.UserName)
                End If
            Next
        Catch ex As Exception
            ' Any exception ends the loop with False and logs "Exception" in place of a box ID and
            ' user; boxes already changed keep their new owner.
            ChangeBoxTypeToPrivate = False
            Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' For each box whose attribute is "Group", sends AppReqChangeUserBoxOwner with owner type
    ''' Track and a fixed ServerIndex of 1. The continue-or-stop rules on failure match
    ''' ChangeBoxTypeToPrivate.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

        Dim StartId As Integer = 0
        Dim EndId As Integer = 1000

        ChangeBoxTypeToGroup = True

        Dim request As String
        Dim response As String

        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                'ｸﾞﾙｰﾌﾟBOXのみ処理
                If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Group" Then
                    ' The box's TrackID fills both UserName and TrackID; for example, TrackID
                    ' "T01" on box 5 sends <UserName>T01</UserName><TrackID>T01</TrackID> and
                    ' <BoxID>5</BoxID>.
                    request = String.Format("<AppReqChangeUserBoxOwner>" _
                                            & "<OperatorInfo>" _
                                            & "<AuthKey>{0}</AuthKey>" _
                                            & "</OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<NewOwnerInfo>" _
                                            & "<UserType>Track</UserType>" _
                                            & "<UserName>{2}</UserName>" _
                                            & "<ServerIndex>1</ServerIndex>" _
                                            & "<TrackID>{3}</TrackID>" _
                                            & "</NewOwnerInfo>" _
                                            & "<BoxInfo>" _
                                            & "<BoxID>{4}</BoxID>" _
                                            & "</BoxInfo>" _
                                            & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oUserBoxList(i).TrackID, oUserBoxList(i).TrackID, oUserBoxList(i).BoxID)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", request)
                    response = m_Req.Request("AppReqChangeUserBoxOwner", StartId, EndId, request)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Log entries for this method use the tag ChangeBoxTypeToPrivate_Group.
                        Me.log("ChangeBoxTypeToPrivate_Group", False, oUserBoxList(i).BoxID, oUserBoxList(i).TrackID)
                        If CanContinueBoxChange = True Then
                            Continue For
                        End If
                        ChangeBoxTypeToGroup = False
                        Exit For
                    End If
                    Me.log("ChangeBoxTypeToPrivate_Group", True, oUserBoxList(i).BoxID, oUserBoxList(i).TrackID)
                End If
            Next

        Catch ex As Exception
            ChangeBoxTypeToGroup = False
            Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            Exit Function
        End Try

    End Function

#Region "Device Property"
    ''' <summary>
    ''' 情報を取得する対象となる機器
    ''' </summary>
    ''' <value>CDevice</value>
    ''' <returns>CDevice</returns>
    ''' <remarks>新規設計で追加</remarks>
    Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice Implements IComExecutable.Device
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice)
            ' Stores Value.Copy rather than Value, and the getter hands out m_targetDevice.Copy,
            ' not the field itself. A Nothing value throws here.
            m_targetDevice = Value.Copy
        End Set

        Get
            Return m_targetDevice.Copy
        End Get
    End Property
#End Region

#Region "DeviceManagementInfo Property"
    ''' <summary>
    ''' デバイス管理情報
    ''' </summary>
    ''' <value>CDeviceManagementInfo</value>
    ''' <returns>CDeviceManagementInfo</returns>
    ''' <remarks>新規設計で追加</remarks>
    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            ' Same copy-in, copy-out handling as Device.
            m_DeviceManagementInfo = Value.Copy
        End Set

        Get
            Return m_DeviceManagementInfo.Copy
        End Get
    End Property
#End Region

#Region "Executeメソッド"
    ''' <summary>
    ''' IExecutableインターフェースをを実装しシーケンスを完結させるメソッド。
    ''' <para>シーケンスの開始トリガとなるメソッドであり、１機器に対する各プラグインの処理を同期的に呼び出す。</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute

        '10%
        RaiseEvent OnProgress(10)
        ' Both progress events report 10 at the start: OnProgress with an Integer, NextProgress
        ' with a Double.
        RaiseEvent NextProgress(10)

        ' Before the write, DeviceDataB01 is kept as m_BeforeDeviceData and the current DeviceData
        ' as m_AfterDeviceData. DeviceData is then replaced by a copy of DeviceDataB02, which the
        ' card and biometric branches of WriteAuthDataforSuperRestore read.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy

        m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

        ' The Finally block reads LastError to decide whether to fetch the OpenAPI error and which
        ' footer to write, so it is reset before any step runs.
        LastError = ESDKLIBERROR.NO_ERROR


        Try
            myLogger.LogHeader(DRADEVIO.bt.psa.v4.SdkLibV54.Logger.CResourceUtility.GetResourceMessage( _
                                "Common.Function.SuperRestore"))

            '---------------------------------------------------------------------------
            '機器接続前に機器情報（パスワード）の再取得を行うか？
            '---------------------------------------------------------------------------
            If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                '機器情報（パスワード含む）が保存されていない場合,パスワード入力ダイアログをだす
                frmAdminPasswordInputView = New AdminPasswordInputView
                ' myDialogResult is reset so a result left by an earlier dialog cannot be read as
                ' this one's. Invoke runs showAdminPasswordInputView on the parent form's thread
                ' and waits for it, so myDialogResult is set by the time it returns.
                myDialogResult = DialogResult.None
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                progressSuspend()
                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                If (myDialogResult = DialogResult.Cancel) Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    'パスワード入力後ボタンがOKの場合',機器データからID,パスワードを取得する。
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                ' Progress is resumed on both the OK and the Cancel paths, so the parent form is
                ' enabled again either way.
                progressResume()
            End If

            '---------------------------------------------------------------------------
            '機器への接続
            '---------------------------------------------------------------------------
            If Not Me.Connect(m_DeviceManagementInfo) Then

                ' Only a PasswordMismatch in m_Fault's ErrorDetails opens the communication
                ' settings dialog and allows one more Connect. Any other connect failure sets
                ' CONNECT and ends.
                If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                    ' パスワードが違うエラーの場合、手動パスワード入力  
                    '手動パス入力画面を直接起動させる
                    frmCommunicationSetting = New FCommunicationSetting
                    myDialogResult = DialogResult.None
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))

                    If (myDialogResult = DialogResult.Cancel) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    End If
                    progressResume()
                    '----------------------------------------------------------------

                    '圧縮ﾌｧｲﾙの情報で接続で情報を確定する
                    m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData

                    ' When SaveOpenApiUserPassword is False, the OpenAPI user name and password
                    ' are blanked after the retry, on failure here and on success below, so the
                    ' entered credentials do not stay in m_DeviceManagementInfo.
                    If Not Connect(m_DeviceManagementInfo) Then
                        If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If
                        LastError = ESDKLIBERROR.CONNECT
                        Exit Sub
                    End If

                    If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                    End If

                Else
                    ' その他のエラーの場合、処理は失敗  
                    m_LastError = ESDKLIBERROR.CONNECT
                    ' The Exit Sub still runs the Finally block, which logs out, closes the log
                    ' and raises TakEnd.
                    Exit Sub
                End If
            End If

            '---------------------------------------------------------------------------
            'ログイン
            '---------------------------------------------------------------------------
            If Not Login() Then
                'パスワード違いか？
                frmAdminPasswordInputView = New AdminPasswordInputView
                ' A failed login opens the admin password dialog and allows a single retry; a
                ' second failure is reported as LOGIN.
                myDialogResult = DialogResult.None
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                progressSuspend()
                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                If (myDialogResult = DialogResult.Cancel) Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub
                Else
                    'パスワード入力後ボタンがOKの場合
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                progressResume()
                '再度ログイン処理を試みてダメならば処理失敗
                If Not Login() Then
                    LastError = ESDKLIBERROR.LOGIN
                    m_result = False
                    Exit Sub
                End If
            End If

            ' Thread.Sleep waits AFTER_LOGIN_WAIT milliseconds; a value of 0 skips the pause. The
            ' same wait follows the unlock and the logout in the Finally block.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            '---------------------------------------------------------------------------
            '機器情報取得（提供機能情報要求）*
            '---------------------------------------------------------------------------
            If Not GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If

            ' Once this lock is taken, the Finally block releases it through ExitDeviceLock.
            If Not Me.EnterDeviceLock Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                m_result = False
                Exit Sub
            End If

            '---------------------------------------------------------------------------
            '監査ログが溢れているか、あふれそうかを確認する。
            '---------------------------------------------------------------------------
            Dim AuditLogStatus As EAuditLogStatus
            ' A failed audit log query is reported with the same GET_SUPPORTFUNCTION code as the
            ' support function query.
            If Not GetAuditLogStatus(AuditLogStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If
            ' Full shows an error and aborts, and NearFull asks Yes/No, where No aborts with
            ' USER_CANCEL. Any other status continues without a prompt.
            If AuditLogStatus = EAuditLogStatus.Full Then
                Dim msgBox As New CMessageBox
                progressSuspend()
                'ログがやっぱり溢れている
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            ElseIf AuditLogStatus = EAuditLogStatus.NearFull Then
                'ログが溢れそう
                Dim msgBox As New CMessageBox
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Exit Sub
                End If
                progressResume()
            End If

            ' When the Security function is not loaded, nothing is written and the sequence still
            ' ends with m_result True.
            If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Security) Then
                RaiseEvent OnProgress(20)
                'リストア
                If Not WriteAuthDataforSuperRestore(m_targetDevice) Then
                    m_result = False
                    Exit Sub
                End If
                ' 95 marks that the restore writes are done; only the re-read of auth data
                ' remains.
                RaiseEvent OnProgress(95)

                'リストア実行後のユーザーBOX中のK4.2コマンド実行で設定されたPrivateBOXのオーナー情報をクリアするため
                '再取得する
                If Not GetAuthData() Then
                    m_result = False
                    Exit Sub
                End If

            End If

            ' m_result becomes True only here, after every step has passed.
            m_result = True

        Catch ex As Exception
            ' Any exception maps to UNKNOWN, and m_result is not set on this path.
            LastError = ESDKLIBERROR.UNKNOWN
            Exit Sub
        Finally
            Try
                ' The OpenAPI error details are fetched only when a step has already failed.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    GetLastOpenApiError()
                End If

                ' Cleanup runs in a fixed order: unlock, wait, device status, logout, wait,
                ' footer, log close. It runs after every Exit Sub above as well as after success.
                ExitDeviceLock()

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                GetDeviceStatus()

                Logout()

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '---------------------------------------------------------------------------
                '後始末
                'ログにフッター情報設定してファイルクロ－ズ/ファイルクリーンナップ  *
                '---------------------------------------------------------------------------
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV54.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV54.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                ' A failure to close the log is swallowed, so TakEnd is still raised.
                Try
                    myLogger.Close()
                Catch ex As Exception
                End Try
            Catch ex As Exception
            Finally
                ' TakEnd sits in the innermost Finally, so listeners are told the sequence ended
                ' even when a cleanup step throws.
                RaiseEvent TakEnd()
            End Try

        End Try

    End Sub
#End Region

#Region "progress状態に対する画面制御"
    ''' <summary>
    ''' プログレスバー処理の一時停止
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressSuspend()
        ' Progress is paused before the parent is disabled, and progressResume reverses the order.
        ' Enabled is set through Invoke so the change happens on the form's own thread.
        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), False)
    End Sub

    ''' <summary>
    ''' 一時停止したプログレスバー処理を再開
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressResume()
        m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), True)
        RaiseEvent PauseProgress(True)
    End Sub
#End Region

#Region "IExecutable"
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            ' False until an Execute call reaches its final success step.
            Return m_result
        End Get
    End Property
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' CInt converts the stored faultcode string, so a non-numeric faultcode makes this
            ' getter throw.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property
    Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

#End Region

#Region "IComExecutable"
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Returns the faultstring of the fault kept by the last failed request or connection
            ' attempt.
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns "" when no logger is set, instead of reading FileName from Nothing.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property
    ''' <summary>
    ''' Every dialog, message box and Enabled change in Execute goes through this form, so it must
    ''' be set before Execute takes any path that shows UI.
    ''' </summary>
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property
#End Region

#Region "Delegate"
    Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)

    Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
    ''' <summary>
    ''' Runs through m_Parent.Invoke from progressSuspend and progressResume.
    ''' </summary>
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        Me.m_Parent.Enabled = IsEnable
    End Sub

    Public Delegate Sub showMessageDelegate()

    '<summary>
    'SDKライブラリ「AdminPasswordInputView」ダイアログを表示する
    '</summary>
    '<remarks>
    'デリゲートメソッド<br></br>
    '</remarks>
    Private Sub showAdminPasswordInputView()
        ' The dialog is modal to m_Parent, and its result is left in myDialogResult for Execute to
        ' read after Invoke returns.
        myDialogResult = Me.frmAdminPasswordInputView.ShowDialog(Me.m_Parent)
    End Sub

    '<summary>
    'SDK通信設定ダイアログを表示する
    '</summary>
    '<remarks>
    'デリゲートメソッド<br></br>
    '</remarks>
    Private Sub ShowCommunicationSettingDialog()
        ' Same pattern as showAdminPasswordInputView, for the communication settings dialog.
        myDialogResult = Me.frmCommunicationSetting.ShowDialog(Me.m_Parent)
    End Sub
#End Region

    ''' <summary>
    ''' ボックス処理オプション
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property BoxDeleteOption() As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CSdkSequence.EUserBoxDeleteOption)
            ' Only stored in myBoxDeleteOption; there is no getter.
            myBoxDeleteOption = value
        End Set
    End Property
End Class
End Namespace
