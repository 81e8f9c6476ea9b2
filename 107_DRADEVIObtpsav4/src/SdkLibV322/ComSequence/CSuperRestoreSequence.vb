' Restores a device's authentication data (auth settings, public user, tracks, users and user box
' owners) from the saved DeviceDataB02 snapshot in m_targetDevice. Execute runs the session in
' order: an admin password prompt if none is saved, Connect with one retry after a communication
' settings dialog, Login with one retry after a new prompt, the support function check, the device
' lock and the audit log space check. If the InTray function is loaded, it then runs
' WriteAuthDataforSuperRestore and GetAuthData. Dialogs run on the parent form's thread through
' Invoke while the form is disabled and progress is paused. The Finally block releases the lock,
' logs out, closes the logger and raises TaskEnd on every exit path.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Gui
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Windows.Forms

Namespace SdkLibV322.ComSequence
    ''' <summary>
    ''' SuperRestoreを行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable
        ''' <summary>
        ''' Set to True only at the end of Execute's full success path; every failing Return leaves
        ''' it False, and ExecuteResult reports it.
        ''' </summary>
        Private m_result As Boolean
        ''' <summary>
        ''' Owner form for every dialog and the target of every Invoke; Execute dereferences it
        ''' whenever it prompts or pauses progress, so Parent must be set before those paths run.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' 新規SequenceクラスのConstructoer
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            ' The base constructor creates its own logger; the lines below close it and swap in
            ' one that writes to _LogFileName in _LogFolder, so every later log call in this
            ' sequence goes to that file.
            MyBase.New(_LogFolder, _DataFolder)

            'SDKLibのデフォルトのFileLogger削除
            myLogger.Close()
            myLogger = Nothing

            '新しいFileLoggerを生成する
            myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)
        End Sub


        ''' <summary>
        ''' OnProgress is raised by Execute only at 10, 20 and 95, while NextProgress carries the
        ''' finer steps 10, 30, 40, 60, 80 and 90 from Execute and WriteAuthDataforSuperRestore.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' PauseProgress(False) is raised when a dialog is about to block the sequence and
        ''' PauseProgress(True) when it resumes.
        ''' </summary>
        Public Event PauseProgress(ByVal percentage As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised once, from the innermost Finally of Execute, after cleanup has been attempted.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Trackの設定，TrackのOwnerをBoxに設定(User Box)をする処理
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <remarks></remarks>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV322.CDevice) As Boolean
            '2016/10/5 JserverでSuperRestoreが失敗する不具合対応 -- START
            'もっと先にやってください。
            '大分時間を取られた事案。
            Dim userList As CUserInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            ' All three inputs come from m_targetDevice.DeviceDataB02, while the on/off checks
            ' below read _Device; Execute passes m_targetDevice itself, so both refer to the same
            ' data there.
            Dim cPublicUserInfo As CUserInfo = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            Dim trackList As CTrackInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
            '2016/10/05 NVRAM不整合対応 --START
            If (Not WriteAuthentication()) Then
                ' Each step in this method has its own LastError code and returns False at once.
                ' Nothing already written is undone, so a failure at, say, SetTrackCounter leaves
                ' the new auth setting and the re-registered tracks on the device.
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return (False)
            End If
            '2016/10/05 NVRAM不整合対応 --END

            'WritePublicUserを認証方式変更処理より前に実施する事
            'でないと、相手側に認証の設定は無いのにPublicUserの情報が設定できないというError返却となる
            If (isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting)) Then
                If (Not WritePublicUser()) Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return (False)
                End If
            End If

            Dim returnvalue As Boolean
            returnvalue = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                returnvalue = False
            End If
            ' Raised before the track phase whether or not track management is on.
            RaiseEvent NextProgress(30)
            ' Track phase: all tracks on the device are deleted, the saved ones are registered and
            ' their counters set, and only then are Group boxes re-owned, because each owner
            ' request names a TrackID that must already exist.
            If (isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting)) Then
                If (Not DeleteTrackAll()) Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return (False)
                End If

                If (Not RegistTrackSetting(trackList)) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return (False)
                End If

                RaiseEvent NextProgress(40)
                If (Not SetTrackCounter(trackList)) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return (False)
                End If

                returnvalue = ChangeBoxTypeToGroup(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If returnvalue = False Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return (False)
                End If
            End If

            ' User phase, with the same shape as the track phase: delete all users, register the
            ' saved ones, set counters, write per-user auth data when needed, and re-own Private
            ' boxes last, because each request names the owner by user name.
            If (isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting)) Then
                If (Not DeleteUserAll()) Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return (False)
                End If
                '2016/10/05 JserverでSuperRestoreが失敗する不具合対応 -- END
                RaiseEvent NextProgress(60)

                '2016/10/05 NVRAM不整合対応 --START
                If (Not RegistUserAuthSetting(userList)) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return (False)
                End If
                '2016/10/05 NVRAM不整合対応 --END

                RaiseEvent NextProgress(80)
                If (Not SetUserCounter(userList)) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return (False)
                End If

                ' Per-user auth data is written only when the device auth method exactly equals
                ' one of these two literal strings; any other value skips this step. The full
                ' UserCollection is passed here, not the userList used for registration.
                If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
                    Dim ret As Boolean = WriteUserAuthData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                    If (Not ret) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return (False)
                    End If
                End If

                RaiseEvent NextProgress(90)
                ' Private boxes are re-owned only after the users exist, so each box's creator
                ' name can be accepted as the new owner.
                returnvalue = ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                If returnvalue = False Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return (False)
                End If
            End If

            Return (True)
        End Function

        ''' <summary>
        ''' Walks the box list in order and, for each box whose attribute is "Private", sends one
        ''' AppReqChangeUserBoxOwner request that makes the box creator's user name the new User
        ''' owner. It stops at the first non-ACK reply; boxes processed before that stay changed.
        ''' Any exception turns the result to False.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection) As Boolean
            Dim result As Boolean
            Dim ContentsSize As Integer = 0
            ' Both values go unchanged into every request in the loop; ContentsSize stays 0.
            Dim timeOut As Integer = 1000
            result = True

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                    ' Boxes with any other attribute are skipped without a request, so a list with
                    ' no Private boxes returns True without contacting the device.
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        'for change box type to private
                        'Needs to pass new owner name and with old owner information
                        Dim reqString = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        ' Only the user name is XML-escaped, because it is the one value taken
                        ' from box data that can hold markup characters; for example, a name A&B
                        ' is sent as A&amp;B. The auth key, lock key and box ID are inserted as
                        ' they are.
                        reqString = String.Format(reqString, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), oBoxInfo.BoxID)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", reqString)
                        Dim resString As String = m_Req.Request("AppReqChangeUserBoxOwner", ContentsSize, timeOut, reqString)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", resString)
                        ' Overwritten for each box, so after the loop m_Response holds the reply
                        ' to the last request sent, which is the failing one when the loop breaks.
                        m_Response = resString

                        ' A non-ACK reply stores the parsed fault in m_Fault for LastSdkErrorInfo
                        ' and LastOpenAPIErrorDetail, then ends the loop.
                        If Not CMessageUtility.IsAck(resString, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                            result = False
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            Exit For
                        Else
                            log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                        End If

                    End If
                Next

            Catch ex As Exception
                result = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Same loop as ChangeBoxTypeToPrivate, but it selects boxes whose attribute is "Group" and
        ''' makes the box's track the new owner, with UserType Track. Log entries use the label
        ''' ChangeBoxTypeToPrivate_Group.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim result As Boolean
            Dim ContentsSize As Integer = 0
            Dim timeOut As Integer = 1000
            result = True

            Try


                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        'Needs to pass new owner name and with old owner information
                        Dim reqString = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        ' The box's TrackID fills both the UserName slot ({2}) and the TrackID
                        ' slot ({3}), and ServerIndex is fixed at 1.
                        reqString = String.Format(reqString, m_AuthKey, m_LockKey, oBoxInfo.TrackID, oBoxInfo.TrackID, oBoxInfo.BoxID)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", reqString)
                        Dim resString As String = m_Req.Request("AppReqChangeUserBoxOwner", ContentsSize, timeOut, reqString)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", resString)
                        m_Response = resString

                        If Not CMessageUtility.IsAck(resString, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                            result = False
                            log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            Exit For
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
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
        ''' 個別処理対象の機器
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As DataObjectV322.CDevice Implements IComExecutable.Device
            Get
                ' Returns a copy, so changes a caller makes to the result do not reach the
                ' sequence's working data.
                Return (m_targetDevice.Copy())
            End Get
            Set(ByVal Value As DataObjectV322.CDevice)
                ' Stores a copy of the value; passing Nothing throws here, because Copy is called
                ' on it.
                m_targetDevice = Value.Copy
            End Set
        End Property

        ''' <summary>
        ''' デバイスマネージメント情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Like Device, the management info is exchanged only as copies in both directions.
                Return (MyBase.m_DeviceManagementInfo.Copy())
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                MyBase.m_DeviceManagementInfo = Value.Copy
            End Set
        End Property


        ''' <summary>
        ''' 主処理（Login,データ取得、ログアウトを順次実行する）
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub Execute() Implements IComExecutable.Execute

            ' Both progress events start at 10 before any communication.
            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10)

            ' The B01 snapshot becomes the before-data and the current DeviceData becomes the
            ' after-data; DeviceData is then replaced by a copy of B02, so the later steps work
            ' against the B02 contents.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

            ' Reset so that the Finally block can tell success from failure by comparing against
            ' NO_ERROR.
            Me.LastError = ESDKLIBERROR.NO_ERROR

            Try

                'メイン処理を開始する
                Me.myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))
                ' With no saved admin password, the user is asked before connecting. Invoke blocks
                ' until the modal dialog closes, so myDialogResult is already set when the next
                ' line reads it; it is reset to None first so that an earlier dialog's result
                ' cannot be read.
                If Not (Me.m_DeviceManagementInfo.AdminInfo.SavePassword) Then
                    Me.frmAdminPasswordInputView = New AdminPasswordInputView
                    Me.myDialogResult = DialogResult.None
                    Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    Me.progressSuspend()
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                    ' A cancel returns with USER_CANCEL; the Finally block still runs the unlock,
                    ' logout and logger cleanup.
                    If (Me.myDialogResult = DialogResult.Cancel) Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    Me.progressResume()
                End If


                ' Only a password mismatch fault gets a second chance through the communication
                ' settings dialog, and only one retry is made; any other connect failure ends the
                ' sequence with CONNECT.
                If Not (Me.Connect(Me.m_DeviceManagementInfo)) Then
                    If COapError.PasswordMismatch.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                        Me.frmCommunicationSetting = New FCommunicationSetting
                        Me.myDialogResult = DialogResult.None
                        Me.frmCommunicationSetting.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                        Me.progressSuspend()
                        Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))
                        If (Me.myDialogResult = DialogResult.Cancel) Then
                            Me.progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return
                        End If

                        Me.progressResume()
                        Me.m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                        If Not (Me.Connect(Me.m_DeviceManagementInfo)) Then
                            ' OpenAPI credentials that are not meant to be saved are blanked in
                            ' m_DeviceManagementInfo after the retry, both on failure here and on
                            ' success below.
                            If Not (Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword) Then
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If

                            Me.LastError = ESDKLIBERROR.CONNECT
                            Return
                        End If

                        If Not (Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword) Then
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If
                    Else
                        Me.m_LastError = ESDKLIBERROR.CONNECT
                        Return
                    End If
                End If


                ' A failed login re-prompts for the admin password once; a second failure ends
                ' with LOGIN.
                If Not (Me.Login) Then
                    'ユーザが入力した情報ではログイン出来ないのでもう一度入力を求める
                    Me.frmAdminPasswordInputView = New AdminPasswordInputView
                    Me.myDialogResult = DialogResult.None
                    Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    Me.progressSuspend()
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                    If (Me.myDialogResult = DialogResult.Cancel) Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    End If

                    Me.progressResume()
                    If Not (Me.Login) Then
                        Me.LastError = ESDKLIBERROR.LOGIN
                        Me.m_result = False
                        Return
                    End If
                End If

                '機器によっては、ログイン直後でもログイン失敗になっているケースがあるための対応。
                If (AFTER_LOGIN_WAIT <> 0) Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If


                ' This call has to succeed before the lock is taken, and its failure ends the
                ' sequence with GET_SUPPORTFUNCTION.
                If Not (Me.GetDeviceInfo_SupportFunction) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Me.m_result = False
                    Return
                End If

                'デバイスのロックを取得する（Super Advanced Op では影響なし。Standard Opではインポート中のスキャンが止まってしまうため）
                If Not Me.EnterDeviceLock() Then
                    'ロック取得失敗の場合、リストアは続行できないためすべての処理を打ち切り
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Me.m_result = False
                    Return
                End If

                ' Filled by GetAuditLogStatus. A failed status read reuses the GET_SUPPORTFUNCTION
                ' code.
                Dim auditLogStatus As EAuditLogStatus
                '2015/09/07 対応 --START
                If Not GetAuditLogStatus(auditLogStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Me.m_result = False
                    Return
                End If
                ' A full audit log aborts with USER_CANCEL after an error message.
                If (auditLogStatus = EAuditLogStatus.Full) Then
                    Dim msg As New Gui.Utility.CMessageBox
                    Me.progressResume()
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Me.m_result = False
                    Return
                End If
                ' A nearly full log lets the user choose: No aborts with USER_CANCEL, and Yes
                ' continues the restore.
                If (auditLogStatus = EAuditLogStatus.NearFull) Then
                    Dim msg As New Gui.Utility.CMessageBox
                    Me.progressSuspend()
                    'Auditログに空きが警告を表示するが、処理は続行する
                    If (Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No) Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Me.m_result = False
                        Return
                    End If

                    Me.progressResume()
                End If
                '2015/09/07 対応 --END

                If Me.m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.InTray) Then
                    ' When the InTray function is not loaded, no data is written and the sequence
                    ' still ends with m_result True.
                    RaiseEvent OnProgress(20)
                    '機器への書き込み処理を行う（App書き換え->リストア->データ再構築）
                    If Not Me.WriteAuthDataforSuperRestore(Me.m_targetDevice) Then
                        Me.m_result = False
                        Return
                    End If

                    RaiseEvent OnProgress(95)
                    ' Auth data is read back from the device after writing; a read failure also
                    ' makes ExecuteResult False.
                    If Not Me.GetAuthData() Then
                        Me.m_result = False
                        Return
                    End If
                End If

                Me.m_result = True
            Catch ex As System.Exception
                ' Any unexpected exception is recorded as UNKNOWN; m_result is not set to True on
                ' this path.
                Me.LastError = ESDKLIBERROR.UNKNOWN
            Finally
                Try
                    ' The OpenAPI error detail is fetched only when a failure was recorded.
                    If (Not (Me.LastError = ESDKLIBERROR.NO_ERROR)) Then
                        Me.GetLastOpenApiError()
                    End If
                    'デバイスのロックを解除する（Super Advanced Op では影響なし。Standard Opではインポート中のスキャンが止まってしまうため）
                    Me.ExitDeviceLock()
                    ' Cleanup order: release the lock, wait, read the device status, log out,
                    ' wait. It runs even after an early Return that came before the lock or login
                    ' succeeded.
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Me.GetDeviceStatus()
                    Me.Logout()
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    ' The footer reflects LastError, not m_result.
                    If (Me.LastError = ESDKLIBERROR.NO_ERROR) Then
                        Me.myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        Me.myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' Errors from closing the logger are swallowed so that TaskEnd is still
                    ' raised.
                    Try
                        myLogger.Close()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                Finally
                    ' TaskEnd is raised even when an earlier cleanup step throws.
                    RaiseEvent TaskEnd()
                End Try
            End Try

        End Sub

        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        Public Delegate Sub showMessageDelegate()
        ''' <summary>
        ''' Written by the dialog methods on the UI thread and read by Execute after Invoke returns.
        ''' </summary>
        Private myDialogResult As DialogResult
        Private frmAdminPasswordInputView As AdminPasswordInputView
        Private frmCommunicationSetting As FCommunicationSetting

        ''' <summary>
        ''' Pauses progress, then disables the parent form on its own thread; progressResume does
        ''' the same two steps in reverse order.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), False)
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' 処理終了時、正常終了（True)・異常終了（False）を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' Stays False after any failure or cancel in Execute.
                Return (m_result)
            End Get
        End Property

        Public Shadows Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' CInt parses the stored fault code string, so a non-numeric code throws
                ' InvalidCastException here.
                Return (CInt(Me.m_Fault.faultcode))
            End Get
            Set(ByVal Value As Integer)
                Me.m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Returns the same field that Execute assigns, either directly or through
                ' LastError.
                Return (Me.m_LastError)
            End Get
            Set(ByVal value As ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' プラグイン経由でよばれTaskの最後に実行されるので必要なし；
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Holds the fault string from the most recent parsed fault.
                Return (Me.m_Fault.faultstring)
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' ログファイルの名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger is set.
                If (Me.myLogger Is Nothing) Then
                    Return ("")
                End If
                Return (Me.myLogger.FileName)
            End Get
        End Property

        ''' <summary>
        ''' 親フォーム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return (Me.m_Parent)
            End Get
            Set(ByVal Value As Form)
                Me.m_Parent = Value
            End Set
        End Property


        ''' <summary>
        ''' Runs on the parent form's thread through Invoke, which Windows Forms requires for
        ''' changing Enabled.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            Me.m_Parent.Enabled = IsEnable
        End Sub

        ''' <summary>
        ''' Runs through Invoke so the modal dialog is owned by the parent form on its UI thread;
        ''' the result is stored for Execute.
        ''' </summary>
        Private Sub showAdminPasswordInputView()
            Me.myDialogResult = Me.frmAdminPasswordInputView.ShowDialog(Me.m_Parent)
        End Sub

        Private Sub ShowCommunicationSettingDialog()
            Me.myDialogResult = Me.frmCommunicationSetting.ShowDialog(Me.m_Parent)
        End Sub

    End Class
End Namespace
