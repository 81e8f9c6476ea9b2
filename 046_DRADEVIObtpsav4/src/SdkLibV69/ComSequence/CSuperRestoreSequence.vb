' Restores saved settings to a device through a series of requests and reports progress to a
' parent form. Execute snapshots the device data and swaps DeviceDataB02 into DeviceData. It then
' connects and logs in, showing password dialogs on the UI thread when needed, and locks the
' device. If AuthenticationSetting is among the load functions, WriteAuthDataforSuperRestore
' writes the settings, tracks, users and box owners, and GetAuthData reads them back. Every exit
' runs the Finally block, which unlocks, logs out, closes the logger and raises TaskEnd. Failures
' are kept in LastError and m_Fault, which the public error properties expose.
Imports DRADEVIO.BizLib.Base.SDKBase
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Converter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui.Utility

Namespace SdkLibV69.ComSequence
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable
        ''' <summary>
        ''' The base constructor leaves a logger in myLogger, which is closed here and replaced by
        ''' one writing to _LogFileName inside _LogFolder, so every log line from this sequence goes
        ''' to the caller's file.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)

            myLogger.Close()
            myLogger = Nothing
            myLogger = New CFileLogger(_LogFolder, _LogFileName)
        End Sub

        ''' <summary>
        ''' Coarse progress in percent: Execute raises 10 at the start, 20 before the authentication
        ''' write and 95 after it. The finer NextProgress event carries the 10 to 90 steps.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)

#Region "SuperRestore write Authentication data"
        ''' <summary>
        ''' setup Authentication data(User data,Trackdata,box data)supper restore command
        ''' </summary>
        ''' <param name="_Device">Authentication data target device</param>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean

            ' The user, public user and track data come from m_targetDevice.DeviceDataB02, while
            ' the on/off checks below read _Device. Execute passes m_targetDevice itself, so both
            ' refer to the same data in that path.
            Dim RegisteredUserData As CUserInfoCollection
            ''Get public user information
            Dim nUserInfo As CUserInfo
            ''Get track information collection 
            Dim RegisteredTrackData As CTrackInfoCollection

            RegisteredUserData = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            nUserInfo = CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            RegisteredTrackData = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
            ''Write Authentication data (Setting data)
            If (WriteAuthentication() = False) Then
                ' Each step that fails sets its own LastError code and returns at once. Later
                ' steps are skipped, and steps already sent to the device are not undone.
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ''Wirte Public user information
            If (isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True) Then
                ' The public user is written only when public mode is on in the auth setting, and
                ' only after the setting itself has been written.
                If (WritePublicUser() = False) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

            End If


            Dim isDeleteAll As Boolean = True
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                isDeleteAll = False
            End If
            ' '' Progress bar, Notify the start of execution set of authentication information
            RaiseEvent NextProgress(30.0)

            ' NextRes and TracksRes only hold the result of the latest step so it can be checked.
            Dim NextRes As Boolean
            Dim TracksRes As Boolean
            ' Track order: delete all tracks, register the saved ones, restore their counters,
            ' then re-own Group boxes by TrackID. The box step runs only once the tracks are in
            ' place, and only when track management is on.
            If (isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) = True) Then

                If (DeleteTrackAll(False) = False) Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                If (RegistTrackSetting(RegisteredTrackData) = False) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' '' Progress bar, Notify the start of execution set of authentication information
                RaiseEvent NextProgress(40.0)

                If (SetTrackCounter(RegisteredTrackData) = False) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                TracksRes = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                If (TracksRes = False) Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

            End If

            ' User order mirrors tracks: delete all users, register users for the current
            ' AuthMode, restore counters, write per-user auth data, then hand Private boxes back
            ' to their creators.
            If (isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting)) Then

                ''Delete user information of all
                If (DeleteUserAll(False) = False) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                ' '' Progress bar, Notify the start of execution set of authentication information
                RaiseEvent NextProgress(60.0)

                ''Set all of the user information
                If (RegistUserAuthSetting(RegisteredUserData, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                ' '' Progress bar, Notify the start of execution set of authentication information
                RaiseEvent NextProgress(80.0)

                If (SetUserCounter(RegisteredUserData) = False) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ''User AuthData
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    ' CardAuth writes the whole UserCollection of DeviceData, which Execute set to
                    ' a copy of DeviceDataB02. Any DeviceAuthMethod other than CardAuth or
                    ' BiometricAuth writes no per-user auth data but still goes on to the box
                    ' owner step.
                    NextRes = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    If (NextRes = False) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim biometricUserCollection As CUserInfoCollection = Nothing
                    ' For biometric devices a separate list is built from the same collection and
                    ' written instead of the full collection.
                    biometricUserCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                    NextRes = WriteUserAuthData(biometricUserCollection, False)
                    If (NextRes = False) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                ' '' Progress bar, Notify the start of execution set of authentication information
                RaiseEvent NextProgress(90.0)
                ''user authentication
                '' when authentication change need change user to private,
                NextRes = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                If (NextRes = False) Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' When authentication change, change Private box Owner to new user, for supper restore command use.
        ''' </summary>
        ''' <param name="oUserBoxList">Boxcollection of target device</param>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As Parameter.CAuthenticationServerInfoList) As Boolean

            Dim iRetryCount As Integer = 0
            Const INT_MAX_RETRY_COUNT As Integer = 1000
            ' The result starts True and only turns False when a rejected request is not allowed
            ' to continue, or when an exception occurs. When CanContinueBoxChange is true,
            ' rejected boxes are only logged and the function still returns True.
            ChangeBoxTypeToPrivate = True

            Try
                Dim serverIndex As Short
                ' Maps server name to index for each server marked IsEntry; a later entry with the
                ' same name overwrites an earlier one. Example: an entry "S1" with Index 2 stores
                ' "S1" → 2.
                Dim AIDict As Hashtable = New Hashtable
                If (Not oAuthenticationServerInfoList Is Nothing) Then
                    For Each serverInfo As Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If (serverInfo.IsEntry) Then
                            AIDict(serverInfo.ServerName) = Convert.ToInt16(serverInfo.Index)
                        End If
                    Next
                End If
                ' Only boxes whose attribute is "Private" are sent. Each one gets the box
                ' creator's UserName as its new owner, escaped for XML, so "a&b" is sent as
                ' "a&amp;b".
                For iIndex As Integer = 0 To oUserBoxList.Count - 1
                    'Box type Private
                    If oUserBoxList.Item(iIndex).ComInf.BoxAttribute.Attribute = "Private" Then
                        'Private box of Box Owner rewrite to new user
                        Dim REQ As String
                        Dim Res As String
                        ' When the box's ServerName is in the map, placeholder {3} becomes
                        ' "<ServerIndex>2</ServerIndex>" (for index 2). Otherwise {3} is empty and
                        ' the request carries no ServerIndex element.
                        If (AIDict.Contains(oUserBoxList.Item(iIndex).ServerName)) Then
                            serverIndex = Convert.ToInt16(AIDict(oUserBoxList.Item(iIndex).ServerName))
                            REQ = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                m_AuthKey, m_LockKey, _
                                System.Security.SecurityElement.Escape(oUserBoxList.Item(iIndex).CreateInf.UserName), _
                                String.Format("<ServerIndex>{0}</ServerIndex>", serverIndex.ToString()), _
                                oUserBoxList.Item(iIndex).BoxID)
                        Else

                            REQ = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                m_AuthKey, m_LockKey, _
                                System.Security.SecurityElement.Escape(oUserBoxList.Item(iIndex).CreateInf.UserName), _
                                "", _
                                oUserBoxList.Item(iIndex).BoxID)
                        End If

                        ' Request and reply are logged before the reply is checked. m_Response is
                        ' overwritten per box, so after the loop it holds the last reply only.
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", REQ)
                        Res = m_Req.Request("AppReqChangeUserBoxOwner", iRetryCount, _
                                        INT_MAX_RETRY_COUNT, REQ)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", Res)
                        m_Response = Res

                        ' A reply that is not an ack puts its fault into m_Fault, which
                        ' LastSdkErrorInfo and LastOpenAPIErrorDetail later read. The failure is
                        ' logged with BoxID and user name, and CanContinueBoxChange decides
                        ' whether the loop goes on.
                        If (CMessageUtility.IsAck(Res, m_MessageNamespace) = False) Then
                            m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oUserBoxList.Item(iIndex).BoxID, oUserBoxList.Item(iIndex).CreateInf.UserName)
                            If (Not CanContinueBoxChange) Then
                                ChangeBoxTypeToPrivate = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate", True, oUserBoxList.Item(iIndex).BoxID, oUserBoxList.Item(iIndex).CreateInf.UserName)

                        End If
                    End If
                Next
            Catch ex As Exception
                ' An exception anywhere, including while building the server map, ends the loop
                ' with False. Boxes already changed keep their new owner.
                ChangeBoxTypeToPrivate = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
        End Function

        ''' <summary>
        ''' When authentication change, change Group box to Track type, for supper restore command use.
        ''' </summary>
        ''' <param name="oUserBoxList">Boxcollection of target device</param>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            ' Re-owns every box whose attribute is "Group" to a Track owner. Other boxes are
            ' skipped by Continue For, and the result follows the same rules as
            ' ChangeBoxTypeToPrivate.
            Dim iRetryCount As Integer = 0
            Const INT_MAX_RETRY_COUNT As Integer = 1000
            ChangeBoxTypeToGroup = True

            Dim REQ As String
            Dim Res As String
            Dim iIndex As Integer

            Try
                For iIndex = 0 To oUserBoxList.Count - 1

                    'Box type Group
                    If Not (oUserBoxList.Item(iIndex).ComInf.BoxAttribute.Attribute = "Group") Then
                        Continue For
                    End If

                    ' The box's TrackID fills both UserName and TrackID, and ServerIndex is always
                    ' 1. Example: TrackID "7" and BoxID "12" give UserName 7, TrackID 7, BoxID 12.
                    REQ = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                            m_AuthKey, m_LockKey, _
                            oUserBoxList.Item(iIndex).TrackID, _
                            oUserBoxList.Item(iIndex).TrackID, _
                            oUserBoxList.Item(iIndex).BoxID)

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", REQ)
                    Res = m_Req.Request("AppReqChangeUserBoxOwner", iRetryCount, _
                                        INT_MAX_RETRY_COUNT, REQ)
                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", Res)
                    m_Response = Res

                    ' A rejected request stores the fault and logs BoxID and TrackID under the
                    ' "ChangeBoxTypeToPrivate_Group" label. It stops the loop only when
                    ' CanContinueBoxChange is false.
                    If (CMessageUtility.IsAck(Res, m_MessageNamespace) = False) Then
                        m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate_Group", False, oUserBoxList.Item(iIndex).BoxID, oUserBoxList.Item(iIndex).TrackID)
                        If (Not CanContinueBoxChange) Then
                            ChangeBoxTypeToGroup = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate_Group", True, oUserBoxList.Item(iIndex).BoxID, oUserBoxList.Item(iIndex).TrackID)
                    End If
                Next
            Catch ex As Exception
                ChangeBoxTypeToGroup = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
        End Function

#End Region
        ''' <summary>
        ''' Get super restore target device information
        ''' </summary>
        ''' <value>device information data</value>
        Public Property Device() As CDevice Implements IComExecutable.Device

            Get
                Return m_targetDevice.Copy()
            End Get

            Set(ByVal value As CDevice)

                m_targetDevice = value.Copy()
            End Set

        End Property
        ''' <summary>
        ''' Get or set restore target device management information
        ''' </summary>
        ''' <value>target device management information</value>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo


            Get
                Return m_DeviceManagementInfo.Copy()
            End Get

            Set(ByVal value As CDeviceManagementInfo)

                m_DeviceManagementInfo = value.Copy()
            End Set

        End Property
        ''' <summary>
        ''' Read through ExecuteResult. Execute sets it True only after every step in its Try block
        ''' has passed; the cancel and connect exits do not set it.
        ''' </summary>
        Private m_result As Boolean
        ''' <summary>
        ''' Supper restore sequence Execute source
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute

            ' Both progress events start at 10 so the coarse and fine progress displays begin
            ' together.
            RaiseEvent OnProgress(10)

            RaiseEvent NextProgress(10)

            ' DeviceDataB01 and the current DeviceData are kept as before and after snapshots.
            ' DeviceData is then replaced by DeviceDataB02, so later steps that read DeviceData,
            ' such as the user auth data write, work on the B02 contents.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

            ' Cleared before the Try so the Finally block can tell a run that failed from one that
            ' did not.
            LastError = ESDKLIBERROR.NO_ERROR

            Try
                myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                ' When no admin password is stored, the dialog is shown on the UI thread through
                ' m_Parent.Invoke. Invoke waits for it to close, so myDialogResult is set before
                ' it is checked. Cancel exits, but the Finally block still unlocks and logs out.
                If (m_DeviceManagementInfo.AdminInfo.SavePassword = False) Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                    myDialogResult = System.Windows.Forms.DialogResult.None

                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    progressResume()
                End If

                ' A failed connect whose fault detail is PasswordMismatch opens the communication
                ' settings dialog and tries one more connect. Any other connect failure sets
                ' CONNECT and exits.
                If (Connect(m_DeviceManagementInfo) = False) Then
                    If (COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails)) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting()
                        myDialogResult = System.Windows.Forms.DialogResult.None

                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Exit Sub
                        Else
                            progressResume()
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                            If (Connect(m_DeviceManagementInfo) = False) Then
                                ' When the user has not asked to save the OpenAPI credentials,
                                ' name and password are blanked after the second connect, whether
                                ' it worked or not.
                                If (m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False) Then
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                                End If
                                LastError = ESDKLIBERROR.CONNECT
                                Exit Sub
                            Else
                                If (m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False) Then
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

                ' A failed login prompts for the admin password once and retries. A second failure
                ' ends the run with LOGIN.
                If (Login() = False) Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                    myDialogResult = System.Windows.Forms.DialogResult.None

                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    progressResume()

                    If (Login() = False) Then
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False

                        Exit Sub
                    End If
                End If

                ' The wait is in milliseconds and is skipped when AFTER_LOGIN_WAIT is 0. The same
                ' wait follows unlock and logout in the Finally block.
                If (AFTER_LOGIN_WAIT <> 0) Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ''Get device status
                If (Not GetDeviceInfo_SupportFunction()) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False

                    Exit Sub
                End If

                ' The lock is taken before the audit log check and all writes. ExitDeviceLock in
                ' the Finally block releases it on every later exit.
                If (EnterDeviceLock() = False) Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Exit Sub
                End If


                ''Check audit log status
                Dim AuditLogStat As EAuditLogStatus
                ' A Full audit log shows an error and ends the run as USER_CANCEL. NearFull asks
                ' Yes or No, and No also ends it as USER_CANCEL. Any other status carries on.
                If (GetAuditLogStatus(AuditLogStat) = False) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub
                Else
                    If (AuditLogStat = EAuditLogStatus.Full) Then
                        Dim MesDlg As CMessageBox
                        MesDlg = New CMessageBox()
                        progressSuspend()
                        CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        m_result = False

                        Exit Sub
                    ElseIf (AuditLogStat = EAuditLogStatus.NearFull) Then
                        Dim MesDlg As CMessageBox
                        MesDlg = New CMessageBox()
                        progressSuspend()
                        If (CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No) Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            m_result = False
                            Exit Sub
                        End If
                        progressResume()
                    End If
                End If

                ' Authentication data is written and read back only when AuthenticationSetting is
                ' a loaded function. Otherwise the run succeeds without writing anything.
                If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AuthenticationSetting)) Then
                    RaiseEvent OnProgress(20)

                    ''Write Authentication data (user, track, box)
                    If (WriteAuthDataforSuperRestore(m_targetDevice) = False) Then
                        m_result = False
                        Exit Sub
                    End If

                    RaiseEvent OnProgress(95)

                    ''Get Authentication data (Auth, user, track)
                    If (GetAuthData() = False) Then
                        m_result = False
                        Exit Sub
                    End If
                End If

                m_result = True

            Catch ex As Exception
                ' Any exception becomes UNKNOWN; m_result is not set True, so ExecuteResult
                ' reports failure.
                LastError = ESDKLIBERROR.UNKNOWN
            Finally
                ' Cleanup runs on every exit. On an error the last OpenAPI error is fetched first.
                ' Then the device is unlocked, its status read, the session logged out and the
                ' footer written. The inner Try swallows exceptions so TaskEnd is always raised.
                Try
                    ''When exception has occurred after authentication
                    If (LastError <> ESDKLIBERROR.NO_ERROR) Then
                        GetLastOpenApiError()
                    End If

                    ''Unlock device
                    ExitDeviceLock()
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    GetDeviceStatus()
                    Logout()
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If (LastError = ESDKLIBERROR.NO_ERROR) Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    Try
                        myLogger.Close()
                    Catch exp As System.Exception
                    End Try
                Catch err As System.Exception
                Finally
                    RaiseEvent TaskEnd()
                End Try
            End Try
        End Sub
        ''' <summary>
        ''' Pauses progress and disables the parent form before a modal dialog. progressResume
        ''' undoes both in reverse order, and each dialog path calls it before leaving.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub
        Private Sub progressResume()
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get
        End Property

        ''' <summary>
        ''' Error details come from m_Fault, which is filled from the last rejected request.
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
        ''' Backed by m_LastError, which Execute sets directly only for the first connect failure;
        ''' every other code is set through LastError.
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                m_Fault.faultstring = value
            End Set
        End Property

#Region "Progress handling"
        ''' <summary>
        ''' Returns an empty string when no logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If (myLogger Is Nothing) Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        Public Event NextProgress(ByVal CurrentCount As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' Must be set before Execute. Every dialog and every enable or disable of the form is sent
        ''' through m_Parent.Invoke.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        Public Event PauseProgress(ByVal bool As Boolean) Implements IComExecutable.PauseProgress
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Runs on the UI thread through RestoreDelegate so the form's Enabled flag is changed on
        ''' the thread that owns it.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub
        ''' <summary>
        ''' Raised only from the last Finally of Execute, so listeners get it once per run whatever
        ''' the outcome.
        ''' </summary>
        Public Event TaskEnd() Implements IComExecutable.TakEnd
#End Region
        Delegate Sub showMessageDelegate()
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        Private myDialogResult As Windows.Forms.DialogResult
        Private frmCommunicationSetting As Gui.FCommunicationSetting
        ''' <summary>
        ''' Both show methods run on the UI thread through showMessageDelegate and leave the result
        ''' in myDialogResult for Execute to check after Invoke returns.
        ''' </summary>
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
        End Sub
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
        End Sub
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
    End Class

End Namespace
