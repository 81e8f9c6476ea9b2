' Restores a device from its saved device data. It connects and logs in, asking for admin or
' OpenAPI credentials through modal dialogs when they are not saved or are rejected, then takes
' the device lock and checks the audit log. When the AuthData function is selected, it rewrites
' authentication settings, tracks, users and box owners, then reads the auth data back. Execute
' drives all of this, and every dialog and every enable or disable of the Parent form goes through
' Parent.Invoke, so Parent must be set first. Results are left in ExecuteResult and the error
' properties, and TaskEnd is raised once cleanup has run.
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Gui

Namespace SdkLibV65.ComSequence
Public Class CSuperRestoreSequence
    Inherits CSdkSequence
    Implements IComExecutable

#Region "イベント"
    ''' <summary>処理進捗を通知するデリゲート</summary>
    ''' <param name="percentage">現在の進捗(%)</param>

#End Region

#Region "コンストラクタ"
    ''' <summary>コンストラクタ</summary>
    ''' <param name="_LogFolder">ログファイルの格納場所</param>
    ''' <param name="_LogFileName">ログファイル名</param>
    ''' <param name="_DataFolder">作業用フォルダ</param>
    Public Sub New(_LogFolder As String, _LogFileName As String, _DataFolder As String _
                   )
        ' The base constructor receives only the folders; whatever logger myLogger holds after it
        ' is closed and replaced, so this sequence writes to the log file named by _LogFileName in
        ' _LogFolder.
        MyBase.New(_LogFolder, _DataFolder)
        myLogger.Close()
        myLogger = Nothing
        myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)
    End Sub

#End Region

#Region "シーケンスの実行"
    ''' <summary>
    ''' Integer progress raised only by Execute (10, 20 and 95); it is separate from NextProgress,
    ''' which WriteAuthDataforSuperRestore also raises at finer steps.
    ''' </summary>
    Public Event OnProgress(percentage As Integer)
    ''' <summary>
    ''' Stays False unless Execute reaches the end of its Try block; ExecuteResult returns it.
    ''' </summary>
    Private m_result As Boolean
    Private m_Parent As System.Windows.Forms.Form
    ''' <summary>
    ''' Used with Parent.Invoke to run ParentEnable on the form's thread; False disables the form
    ''' while a dialog or pause is active.
    ''' </summary>
    Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
    ''' <summary>
    ''' Used with Parent.Invoke to show the password and communication dialogs modally on the form's
    ''' thread.
    ''' </summary>
    Public Delegate Sub showMessageDelegate()

    ''' <summary>
    ''' Writes the auth configuration in a fixed order: the auth setting, then the public user, then
    ''' tracks and group boxes, then users and private boxes. The first failing step sets its own
    ''' LastError code and returns False, so no later step runs. On/off checks read _Device, but the
    ''' data written is read from m_targetDevice; Execute passes m_targetDevice, so both refer to
    ''' the same object.
    ''' </summary>
    Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV65.CDevice) As Boolean
        ' The user and track lists are taken from DeviceDataB02 through CAuthDataUtility once,
        ' before anything is written, so the deletes below do not affect what gets registered.
        Dim mCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection = Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
        Dim mPublicUser As DataObjectV65.Device.UserAuth.CUserInfo = Converter.CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
        Dim mCollectionAli As DataObjectV65.Device.UserAuth.CTrackInfoCollection = Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

        ' The auth setting is written first and unconditionally; the public-user write and the
        ' track and user branches are chosen from flags in the same AuthSetting.
        If WriteAuthentication() = False Then
            Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If
        If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            If WritePublicUser() = False Then
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
        End If
        Dim mNoData As Boolean = True
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
            mNoData = False
        End If
        ' NextProgress steps for this method are 30, 40, 60, 80 and 90; the steps inside a
        ' disabled branch are simply skipped.
        RaiseEvent NextProgress(30)
        ' Track branch: every track is deleted, the saved tracks are registered, and their
        ' counters are set. Only after that are the Group boxes reassigned to track owners.
        If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'Track

            If DeleteTrackAll(False) = False Then
                Me.LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            If RegistTrackSetting(mCollectionAli) = False Then
                Me.LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If
            RaiseEvent NextProgress(40)
            If SetTrackCounter(mCollectionAli) = False Then
                Me.LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If
            Dim blnResult As Boolean
            blnResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            If Not blnResult Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If
        ' User branch, mirroring the track branch: every user is deleted, then users are
        ' re-registered with the B02 auth mode and their counters restored. Per-user auth data is
        ' written next, and Private boxes are reassigned last.
        If IsUserauthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then

            If DeleteUserAll(False) = False Then
                Me.LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If
            RaiseEvent NextProgress(60)
            If RegistUserAuthSetting(mCollection, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False Then
                Me.LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If
            RaiseEvent NextProgress(80)
            If SetUserCounter(mCollection) = False Then
                Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            Dim blnResult As Boolean
            ' The auth-data write depends on the B02 DeviceAuthMethod string. "CardAuth" writes
            ' the user collection directly, "BiometricAuth" writes a list built for biometric
            ' restore, and any other value writes no per-user auth data. DeviceData is read here,
            ' which Execute has already replaced with a copy of DeviceDataB02.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                'WriteUserAuthData(false)であってもブルーフォース対策は行う。
                blnResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                If Not blnResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then

                'BiometricAuthの場合、本人拒否率、他人受入率を登録
                Dim oRegisterUserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing
                oRegisterUserInfoCollection = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                '本人拒否率・他人受入率登録
                'WriteUserAuthData(false)であってもブルーフォース対策は行う。
                blnResult = WriteUserAuthData(oRegisterUserInfoCollection, False)
                If Not blnResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If

            'ここまで値前BOXをPrivateに変更
            RaiseEvent NextProgress(90)
            ' Reassigning Private boxes needs the B02 server list so that ChangeBoxTypeToPrivate
            ' can map each box's server name to a server index.
            blnResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
            If Not blnResult Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

        End If

        Return True
    End Function

    ''' <summary>ボックスのオーナーをPrivateに変更
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV65.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

        ' Passed straight to m_Req.Request for each owner-change request, with no retries and a
        ' 1000 interval.
        Dim retry As Integer = 0
        Dim RETRY_INTERVAL As Integer = 1000
        Dim result As Boolean = True

        Try

            '再搬入で、User認証OnＢox権限あり時使用。
            '入力機器の情報でOwner変更した場合、登録されていないエラー
            '出力機器の情報でOwner変更した場合、Index違いエラー
            'となる場合がある。
            '①入力機器のServerリストをServerName?Indexマップとを取得
            'マップに存在するServerが対象の場合、そのServerのIndexを指定して変更
            'マップに存在しないServerの場合、Index指定無しで変更する。

            Dim mServerTable As New Hashtable
            ' Builds a map from server name to index using only entries whose IsEntry is True. A
            ' repeated name keeps the last index seen, and a Nothing list leaves the map empty, so
            ' every request then omits ServerIndex.
            If oAuthenticationServerInfoList IsNot Nothing Then
                For Each pAuthenticationServerInfo As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If pAuthenticationServerInfo.IsEntry Then
                        mServerTable.Item(pAuthenticationServerInfo.ServerName) = Convert.ToInt16(pAuthenticationServerInfo.Index)
                    End If
                Next
            End If

            Dim i As Integer
            ' Only boxes whose attribute is "Private" are sent; an empty list skips the loop and
            ' returns True.
            For i = 0 To oUserBoxList.Count - 1
                Dim mboxInfo As DataObjectV65.Device.Box.CBoxInfo = oUserBoxList(i)
                If mboxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    Dim Request As String
                    Dim Response As String
                    ' Example: if the map holds "SrvA" with index 2 and a box's ServerName is
                    ' "SrvA", placeholder {3} becomes "<ServerIndex>2</ServerIndex>". A box on a
                    ' server missing from the map gets "" there instead, so the request has no
                    ' ServerIndex element.
                    If mServerTable.Contains(mboxInfo.ServerName) Then
                        'ServerがMapにあればServerIndex指定あり
                        Dim mServerIndex As Int16 = Convert.ToInt16(mServerTable.Item(mboxInfo.ServerName))

                        Dim sReqData As String = "<AppReqChangeUserBoxOwner>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<LockKey>{1}</LockKey>" & _
                                                "<NewOwnerInfo>" & _
                                                    "<UserType>User</UserType>" & _
                                                    "<UserName>{2}</UserName>" & _
                                                  "{3}" & _
                                                "</NewOwnerInfo>" & _
                                                "<BoxInfo>" & _
                                                    "<BoxID>{4}</BoxID>" & _
                                                "</BoxInfo>" & _
                                              "</AppReqChangeUserBoxOwner>"
                        ' The creator's user name is XML-escaped before it goes into the request,
                        ' so a name such as "a&b" is sent as "a&amp;b" and the request stays
                        ' well-formed.
                        Request = String.Format(sReqData,
                                         m_AuthKey,
                                         m_LockKey,
                                         System.Security.SecurityElement.Escape(mboxInfo.CreateInf.UserName), _
                                         String.Format("<ServerIndex>{0}</ServerIndex>", mServerIndex.ToString), _
                                         mboxInfo.BoxID)
                    Else
                        'Serverマップに無ければServerIndex指定無し
                        Dim sReqData As String = "<AppReqChangeUserBoxOwner>" & _
                                                "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<LockKey>{1}</LockKey>" & _
                                                "<NewOwnerInfo>" & _
                                                    "<UserType>User</UserType>" & _
                                                    "<UserName>{2}</UserName>" & _
                                                  "{3}" & _
                                                "</NewOwnerInfo>" & _
                                                "<BoxInfo>" & _
                                                    "<BoxID>{4}</BoxID>" & _
                                                "</BoxInfo>" & _
                                              "</AppReqChangeUserBoxOwner>"
                        Request = String.Format(sReqData,
                                         m_AuthKey,
                                         m_LockKey,
                                         System.Security.SecurityElement.Escape(mboxInfo.CreateInf.UserName), _
                                         "", _
                                         mboxInfo.BoxID)
                    End If
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", Request)
                    ' Each box is sent as its own request, and both the request and the response
                    ' are written to the XML log. m_Response keeps only the most recent response.
                    Response = m_Req.Request("AppReqChangeUserBoxOwner", retry, RETRY_INTERVAL, Request)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", Response)
                    m_Response = Response
                    ' A response that is not an ACK stores its fault in m_Fault and logs the box
                    ' as failed. The loop then moves on to the next box unless
                    ' CanContinueBoxChange is False, in which case the method stops at once and
                    ' returns False.
                    If Not Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, mboxInfo.BoxID, mboxInfo.CreateInf.UserName)
                        If Not CanContinueBoxChange Then
                            result = False
                            Exit Function
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate", True, mboxInfo.BoxID, mboxInfo.CreateInf.UserName)
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception during map building or sending ends the whole loop and reports False,
            ' logged with "Exception" in place of a box ID and name.
            result = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try
        Return result
    End Function


    ''' <summary>ボックスのオーナーをgroupに変更
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV65.Device.Box.CUserBoxList) As Boolean

        Dim retry As Integer = 0
        Dim RETRY_INTERVAL As Integer = 1000

        Dim result As Boolean = True

        Try

            Dim i As Integer
            ' Only boxes whose attribute is "Group" are sent; an empty list returns True without
            ' sending anything.
            For i = 0 To oUserBoxList.Count - 1
                Dim mboxInfo As DataObjectV65.Device.Box.CBoxInfo = oUserBoxList(i)
                If mboxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    Dim Request As String
                    Dim Response As String
                    ' In this request the owner type is Track, ServerIndex is fixed at 1, and the
                    ' box's TrackID fills both UserName ({2}) and TrackID ({3}).
                    Dim sReqData As String = "<AppReqChangeUserBoxOwner>" & _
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
                                             "</AppReqChangeUserBoxOwner>"
                    Request = String.Format(sReqData,
                                     m_AuthKey,
                                     m_LockKey,
                                     mboxInfo.TrackID,
                                     mboxInfo.TrackID,
                                     mboxInfo.BoxID)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", Request)
                    Response = m_Req.Request("AppReqChangeUserBoxOwner", retry, RETRY_INTERVAL, Request)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", Response)
                    m_Response = Response
                    ' Failure handling matches ChangeBoxTypeToPrivate: the fault is kept in
                    ' m_Fault, the box is logged, and the loop continues only while
                    ' CanContinueBoxChange is True. Log entries use the
                    ' "ChangeBoxTypeToPrivate_Group" tag.
                    If Not Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        log("ChangeBoxTypeToPrivate_Group", False, mboxInfo.BoxID, mboxInfo.TrackID)

                        If Not CanContinueBoxChange Then
                            result = False
                            Exit Function
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate_Group", True, mboxInfo.BoxID, mboxInfo.TrackID)
                    End If
                End If
            Next
        Catch ex As Exception
            result = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Both the getter and the setter go through CDevice.Copy, so callers work with the result of
    ''' Copy rather than with the field itself.
    ''' </summary>
    Public Property Device() As DataObjectV65.CDevice Implements IComExecutable.Device
        Get
            Return m_targetDevice.Copy
        End Get
        Set(ByVal value As DataObjectV65.CDevice)
            m_targetDevice = value.Copy
        End Set
    End Property
    ''' <summary>
    ''' Read and written through Copy in the same way as Device. Execute may replace this field with
    ''' data edited in a dialog, and reading the property afterwards returns that version.
    ''' </summary>
    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo.Copy
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value.Copy
        End Set
    End Property
    ''' <summary>シーケンスを実行します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute
        ' Both progress events start at 10 before any connection is attempted.
        RaiseEvent OnProgress(10)
        RaiseEvent NextProgress(10)

        ' Snapshots are taken before anything else runs: DeviceDataB01 becomes the before-data,
        ' the current DeviceData becomes the after-data, and DeviceData is then overwritten with a
        ' copy of DeviceDataB02. Later reads of DeviceData, such as the auth-data write, therefore
        ' see B02 content.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
        LastError = ESDKLIBERROR.NO_ERROR

        Try

            myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

            ' Without a saved admin password the user is asked for one before connecting. Cancel
            ' ends the sequence with USER_CANCEL; otherwise the dialog's edited
            ' DeviceManagementInfo replaces the current one.
            If m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
                'パスワードが保存されていない場合は
                'ユーザに管理者パスワードの入力を求める。
                Me.frmAdminPasswordInputView = New AdminPasswordInputView

                ' Reset before each dialog, so the check after Invoke reads only this dialog's
                ' result. Invoke is synchronous, so ShowDialog has returned and set myDialogResult
                ' by the time the next line runs.
                myDialogResult = DialogResult.None

                Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo

                ' Disables the parent form and signals a pause before the modal dialog opens. Each
                ' branch that follows calls progressResume before it leaves or continues.
                progressSuspend()

                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub

                Else
                    Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo

                End If

                progressResume()
            End If


            ' On a failed connect, only a PasswordMismatch fault leads to the
            ' communication-setting dialog and a single reconnect attempt; any other failure ends
            ' with CONNECT.
            If Me.Connect(Me.m_DeviceManagementInfo) = False Then

                ' OpenAPIエラーの取得に失敗する不具合対応
                If COapError.PasswordMismatch.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then

                    Me.frmCommunicationSetting = New FCommunicationSetting

                    Me.myDialogResult = DialogResult.None

                    Me.frmCommunicationSetting.DeviceManagementInfoData = Me.m_DeviceManagementInfo

                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                    If myDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else

                        progressResume()
                        Me.m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                        If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                            ' After the retry, the OpenAPI user name and password are blanked when
                            ' they are not to be saved, and this happens whether the retry
                            ' succeeds or fails.
                            If Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                            Me.LastError = ESDKLIBERROR.CONNECT
                            Exit Sub
                        Else
                            If Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                        End If

                    End If
                Else
                    Me.m_LastError = ESDKLIBERROR.CONNECT

                    Exit Sub

                End If
            End If

            ' A failed login prompts for the admin password once and tries one more login; a
            ' second failure ends with LOGIN.
            If Me.Login = False Then
                Me.frmAdminPasswordInputView = New AdminPasswordInputView

                myDialogResult = DialogResult.None

                Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo

                progressSuspend()

                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Exit Sub

                Else
                    Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                End If

                progressResume()

                If Me.Login = False Then
                    Me.LastError = ESDKLIBERROR.LOGIN
                    m_result = False
                    Exit Sub
                End If

            End If

            ' A nonzero AFTER_LOGIN_WAIT is slept as a pause after login; the same wait follows
            ' unlock and logout in the Finally block.
            If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

            If Me.GetDeviceInfo_SupportFunction() = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If

            ' The device lock is taken only after the supported functions have been read. The
            ' Finally block releases it on every exit path, including exits that happen before it
            ' was taken.
            If Me.EnterDeviceLock() = False Then
                Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                m_result = False
                Exit Sub
            End If

            Dim currentStatus As EAuditLogStatus

            ' A failed audit-log status read is reported with the same GET_SUPPORTFUNCTION code as
            ' the function check above.
            If GetAuditLogStatus(currentStatus) = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If

            ' When the audit log is Full, an error is shown and the run ends as USER_CANCEL. When
            ' it is NearFull, the user chooses: No cancels, and Yes continues with the restore.
            If currentStatus = EAuditLogStatus.Full Then
                Dim msgbox As Gui.Utility.CMessageBox = New Gui.Utility.CMessageBox()
                progressResume()
                Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                Me.LastError = ESDKLIBERROR.USER_CANCEL
                m_result = False
                Exit Sub
            ElseIf currentStatus = EAuditLogStatus.NearFull Then
                Dim msgbox As Gui.Utility.CMessageBox = New Gui.Utility.CMessageBox()
                progressSuspend()
                If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Exit Sub
                End If
                progressResume()
            End If

            ' The auth restore runs only when AuthData is among the functions selected in
            ' DeviceManagementInfo. Without it, the run succeeds after login and locking and
            ' writes nothing.
            If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AuthData) Then

                RaiseEvent OnProgress(20)
                If WriteAuthDataforSuperRestore(m_targetDevice) = False Then
                    m_result = False
                    Exit Sub
                End If
                RaiseEvent OnProgress(95)
                ' After writing, the auth data is read back from the device; a failed read makes
                ' the whole run fail even though the writes succeeded.
                If Me.GetAuthData() = False Then
                    m_result = False
                    Exit Sub
                End If

            End If

            m_result = True
        Catch ex As Exception
            ' An unexpected exception is recorded only as UNKNOWN; m_result is not changed here.
            LastError = ESDKLIBERROR.UNKNOWN
        Finally
            ' Cleanup runs on every path, including early Exit Sub, in this order: fetch the
            ' OpenAPI error if one occurred, unlock, wait, read device status, logout, wait, write
            ' the footer, then close the log. Any exception in cleanup is swallowed, and the inner
            ' Finally guarantees that TaskEnd is raised.
            Try
                If (LastError <> ESDKLIBERROR.NO_ERROR) Then
                    Me.GetLastOpenApiError()
                End If
                Me.ExitDeviceLock()
                If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                Me.GetDeviceStatus()
                Me.Logout()
                If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                ' The footer reports success only when LastError is still NO_ERROR, regardless of
                ' m_result.
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                Try
                    myLogger.Close()
                Catch ex2 As Exception
                End Try
            Catch ex As Exception
            Finally
                RaiseEvent TaskEnd()
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Raises PauseProgress(False) and then disables the parent through Invoke; progressResume
    ''' reverses the same two steps in the opposite order.
    ''' </summary>
    Private Sub progressSuspend()

        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), False)


    End Sub


    Private Sub progressResume()

        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), True)

        RaiseEvent PauseProgress(True)

    End Sub

    ' ''' <summary>シーケンスの実行結果を取得します。
    ' ''' </summary>
    ' ''' <value></value>
    ' ''' <returns>実行結果</returns>
    ' ''' <remarks>
    ' ''' <para>Execute実行後に利用してください。</para>
    ' ''' </remarks>

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            ' Meaningful only after Execute returns; a cancelled or failed run leaves it False
            ' unless an earlier successful run had set it True.
            Return m_result
        End Get
    End Property

    ''' <summary>最後うに発生したSDKエラーを知らせます。
    ''' </summary>
    ''' <value></value>
    ''' <remarks>互換用</remarks>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' faultcode is held as a string and converted with CType. A non-numeric faultcode
            ' raises an InvalidCastException, and the setter stores the number back as its decimal
            ' string.
            Return CType(m_Fault.faultcode, Integer)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    ''' <summary>最後に発生した自身のコンポーネントで内で発生したエラー
    ''' </summary>
    ''' <value></value>
    ''' <remarks>SDKが管理しているエラーの種類です。
    ''' <para>LastSdkErrorInfoとは内容が異なります。</para>
    ''' </remarks>

    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            ' Holds the SDK library's own error category, which Execute sets at each failure
            ' point; it is distinct from the device fault code reported by LastSdkErrorInfo.
            Return m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Reads and writes the fault string of the last fault stored in m_Fault, such as the
            ' one from a non-ACK box owner change.
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property


    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists; otherwise it returns the file name of
            ' the logger set up in the constructor.
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get

    End Property
    ''' <summary>次の機器の処理に移動する際にプログレスの%を変更してください。
    ''' </summary>
    ''' <param name="Percentage">プログレスの%</param>
    ''' <remarks></remarks>
    Public Event NextProgress(ByVal Percentage As Double) Implements IComExecutable.NextProgress
    ''' <summary>呼び出し元のフォームを指定してください
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            ' Used as the owner of every dialog and message box and as the target of every Invoke,
            ' so it must be set before Execute runs.
            Return m_Parent

        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    ''' <summary> メッセージ表示などによるシーケンスの一時停止時に通知されます。
    ''' </summary>
    ''' <param name="IsEnabl">False: 一時停止開始時に通知
    ''' <para>true:一時停止時に通知</para></param>
    ''' <remarks></remarks>
    Public Event PauseProgress(ByVal IsEnabl As Boolean) Implements IComExecutable.PauseProgress
    ''' <summary>すべてのシーケンスが終了したときに通知されます。
    ''' </summary>
    ''' <remarks></remarks>
    Public Event TaskEnd() Implements IComExecutable.TakEnd
    ''' <summary>
    ''' Written by the dialog helpers on the form's thread and read by Execute once Invoke returns.
    ''' </summary>
    Private myDialogResult As DialogResult
    Private frmAdminPasswordInputView As AdminPasswordInputView
    ''' <summary>
    ''' Runs on the form's thread through Invoke; it enables or disables the whole parent form while
    ''' a dialog is open.
    ''' </summary>
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        Me.m_Parent.Enabled = IsEnable

    End Sub
    ''' <summary>
    ''' Shows the admin password dialog modally, owned by the parent form; its DeviceManagementInfo
    ''' must already be set.
    ''' </summary>
    Private Sub showAdminPasswordInputView()
        myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)

    End Sub
    Private frmCommunicationSetting As FCommunicationSetting
    Private Sub ShowCommunicationSettingDialog()
        ' Shows the communication-setting dialog modally, owned by the parent form; Execute reads
        ' DeviceManagementInfoData back from it when the result is not Cancel.
        myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)

    End Sub
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    Public WriteOnly Property BoxDeleteOption As CSdkSequence.EUserBoxDeleteOption
        Set(value As CSdkSequence.EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as E_Public until the BoxDeleteOption setter changes it.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

End Class
End Namespace
