' Runs a "super restore" that writes a device's saved authentication data (the DeviceDataB02
' snapshot) back to the device, plus a small helper that finds a cached WSDL folder. Execute is
' the entry point: it swaps the snapshot into DeviceData, connects (prompting for passwords on the
' parent form's thread), logs in, reads support functions, takes the device lock and checks the
' audit log, then calls WriteAuthDataforSuperRestore and GetAuthData. WriteAuthDataforSuperRestore
' writes the auth setting and public user, restores tracks and then users, and calls
' ChangeBoxTypeToGroup and ChangeBoxTypeToPrivate to reassign box owners. The steps share
' m_targetDevice, m_DeviceManagementInfo, m_Fault, m_Response, LastError and myDialogResult. Every
' exit from Execute goes through one Finally that unlocks, logs out, closes the log and raises
' TaskEnd.
Option Strict Off
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV30.AuthData
Imports System.Threading

Namespace SdkLibV41.ComSequence
    ''' <summary>
    ''' Callers set Parent, Device and DeviceManagementInfo before calling Execute, then read
    ''' ExecuteResult, LastErrorInfo, LastSdkErrorInfo and LastOpenAPIErrorDetail. Parent must not
    ''' be Nothing, because every dialog and every enable toggle goes through m_Parent.Invoke.
    ''' </summary>
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Set to True only when Execute reaches the end of its Try; the failure returns set it to
        ''' False, and ExecuteResult exposes it.
        ''' </summary>
        Private m_result As Boolean
        ''' <summary>
        ''' Owner form for every dialog and the target of Invoke; progressSuspend and progressResume
        ''' disable it while a modal prompt is open and enable it again afterwards.
        ''' </summary>
        Private m_Parent As Windows.Forms.Form
        ''' <summary>
        ''' Coarse progress raised only from Execute, with the values 10, 20 and 95 in that order.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Fine progress: Execute raises 10, then WriteAuthDataforSuperRestore raises 30, 40, 60,
        ''' 80 and 90 as each stage passes.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' progressSuspend raises this with False before disabling the parent; progressResume
        ''' raises it with True after enabling the parent again.
        ''' </summary>
        Public Event PauseProgress(ByVal pause As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised from the innermost Finally of Execute, so listeners get it on success, failure,
        ''' cancel and exception alike.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd
        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        'Share Dailog Result
        Private myDialogResult As DialogResult
        ''' <summary>
        ''' A new instance is created for each prompt. After the dialog closes, its
        ''' DeviceManagementInfo is read back to pick up the credentials the user typed.
        ''' myDialogResult is reset to None before each prompt and written by the show methods
        ''' through Invoke. Invoke is synchronous, so the value is already set when Execute reads
        ''' it.
        ''' </summary>
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        ''' <summary>
        ''' Created only when Connect fails with a password mismatch; its DeviceManagementInfoData
        ''' supplies the retry credentials.
        ''' </summary>
        Private frmCommunicationSetting As Gui.FCommunicationSetting

        ''' <summary>
        ''' The base constructor opens its own default logger. That logger is closed and replaced
        ''' with one that writes to the caller's file name, which is the name LogFileName later
        ''' reports.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)
            'Close Default log file.
            myLogger.Close()

            myLogger = Nothing

            myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)
        End Sub

        ''' <summary>
        ''' Writes the restore data to the device in a fixed order: auth setting, public user,
        ''' tracks, then users. Group boxes are reassigned after the tracks and Private boxes after
        ''' the users. The data comes from m_targetDevice.DeviceDataB02, while the on/off checks
        ''' read _Device; Execute passes m_targetDevice, so both are the same object. Each failure
        ''' sets LastError and returns False at once, and the steps already done are not undone.
        ''' </summary>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV41.CDevice) As Boolean

            'Prepare User-Auth Data
            Dim oUserInfoValue As DataObjectV41.Device.UserAuth.CUserInfoCollection = _
                                    Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            ' All three values are read from the B02 snapshot before any request is sent, so later
            ' device writes cannot change what is restored.
            Dim oAuthSettingValue As DataObjectV41.Device.UserAuth.CUserInfo = _
                                    Converter.CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            'Prepare Tracking-Auth Data
            Dim oTrackDataValue As DataObjectV41.Device.UserAuth.CTrackInfoCollection = _
                                    Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)


            'Set Public User-Auth 
            If Not WriteAuthentication() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ' The public user is registered only when the snapshot's auth setting has public use
            ' turned on; otherwise this step is skipped without an error.
            If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                'Regist Public User and Box
                If Not WritePublicUser() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            Dim isBoxChangeFromUserToTrack As Boolean = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                isBoxChangeFromUserToTrack = False
            End If

            Dim result As Boolean
            Dim resultUser As Boolean

            RaiseEvent NextProgress(30)


            'Tracking Restore
            If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then

                ' Existing tracks are deleted before the saved ones are registered, and the
                ' counters are set only after registration has succeeded.
                If Not DeleteTrackAll() Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                If Not RegistTrackSetting(oTrackDataValue) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(40)

                If Not SetTrackCounter(oTrackDataValue) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If


                ' The owner-change request for Group boxes names a track ID, so it runs after the
                ' tracks are registered.
                result = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                If Not result Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            'User Restore
            If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then

                ' The user stage mirrors the track stage: delete all, register with the snapshot's
                ' auth mode, then set counters.
                If Not DeleteUserAll() Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                RaiseEvent NextProgress(60)

                If Not RegistUserAuthSetting(oUserInfoValue, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                RaiseEvent NextProgress(80)

                If Not SetUserCounter(oUserInfoValue) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Per-user credential data is written only when the device auth method is exactly
                ' "BiometricAuth" or "CardAuth". String.Equals is case-sensitive here, so
                ' "cardauth" skips this write.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                    resultUser = WriteUserAuthData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)

                    If Not resultUser Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If

                End If

                RaiseEvent NextProgress(90)

                ' Private boxes are reassigned last, once their users exist.
                ' ChangeBoxTypeToPrivate takes each new owner name from the box's own
                ' CreateInf.UserName, not from the user collection passed in.
                resultUser = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)

                If Not resultUser Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

            End If

            ' Reached only when every enabled stage succeeded. If both track management and user
            ' auth are off, only the auth setting (and public user, if on) is written.
            Return True
        End Function
        'Exec 
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV41.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection) As Boolean

            'Result
            Dim result As Boolean

            Dim tmpReq As String
            Dim tmpRes As String

            Dim bx As DataObjectV41.Device.Box.CBoxInfo

            'For 
            Dim i As Integer

            ' All owner-change requests use this request type, user id 0 and a timeout value of
            ' 1000, passed to m_Req.Request unchanged.
            Dim tmpReqTyp As String = "AppReqChangeUserBoxOwner"

            'BasicUserTyp = 0
            Dim tmpReqUsrId As Integer = 0
            'TimeOut
            Dim tmpReqTimeOut As Integer = 1000

            ' Starts True, so an empty list, or one with no Private boxes, returns True without
            ' sending any request.
            result = True

            Try

                For i = 0 To oUserBoxList.Count - 1

                    bx = oUserBoxList.Item(i)

                    ' Only boxes whose attribute is exactly "Private" are reassigned; every other
                    ' box is skipped.
                    If bx.ComInf.BoxAttribute.Attribute = "Private" Then

                        'Send Request                 

                        '--------------------------User Started to User-----------------------------
                        tmpReq = String.Format( _
                                          "<AppReqChangeUserBoxOwner>" & _
                                          "<OperatorInfo>" & _
                                          "<AuthKey>{0}</AuthKey>" & _
                                          "</OperatorInfo>" & _
                                          "<LockKey>{1}</LockKey>" & _
                                          "<NewOwnerInfo>" & _
                                          "<UserType>User</UserType>" & _
                                          "<UserName>{2}</UserName>" & _
                                          "<ServerIndex>1</ServerIndex>" & _
                                          "<TrackID>1</TrackID>" & _
                                          "</NewOwnerInfo>" & _
                                          "<BoxInfo>" & _
                                           "<BoxID>{3}</BoxID>" & _
                                          "</BoxInfo>" & _
                                          "</AppReqChangeUserBoxOwner>", _
                                          m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(bx.CreateInf.UserName), bx.BoxID)

                        ' The owner name goes through SecurityElement.Escape, so "A&B" becomes
                        ' "A&amp;B" in the XML. AuthKey, LockKey and BoxID are inserted as they
                        ' are. ServerIndex and TrackID are fixed at 1 with UserType User.
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", tmpReq)
                        ' Sends one request per box and waits for the response string; the request
                        ' and response are logged on either side of the call.
                        tmpRes = m_Req.Request(tmpReqTyp, tmpReqUsrId, tmpReqTimeOut, tmpReq)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", tmpRes)


                        'Check ACK or NACK
                        m_Response = tmpRes
                        ' m_Response always holds the latest reply. On a NACK, m_Fault is replaced
                        ' with that reply's fault, which is what LastOpenAPIErrorDetail and
                        ' LastSdkErrorInfo later report.
                        If Utility.CMessageUtility.IsAck(tmpRes, m_MessageNamespace) Then
                            log("ChangeBoxTypeToPrivate", True, bx.BoxID, bx.CreateInf.UserName)
                        Else
                            m_Fault = Utility.CMessageUtility.GetFault(tmpRes, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, bx.BoxID, bx.CreateInf.UserName)
                            ' CanContinueBoxChange decides whether a rejected box is skipped or
                            ' the loop stops. When it allows continuing, result stays True, so a
                            ' NACK that is skipped does not fail the method.
                            If CanContinueBoxChange() Then
                                'Nop
                            Else
                                'Suspend Auth So Stop Sequens
                                result = False
                                Exit For
                            End If
                        End If

                    End If
                Next

            Catch ex As Exception
                ' Any exception, including one from the request, ends the loop and returns False.
                ' m_Fault is left as it was.
                result = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")

            End Try
            ' The result is returned by assigning to the function name; boxes already changed
            ' before a stop remain changed.
            ChangeBoxTypeToPrivate = result

        End Function

        ''' <summary>
        ''' Reassigns every box whose attribute is exactly "Group" to a Track owner, using the same
        ''' request type, user id, timeout, ACK check and continue rule as ChangeBoxTypeToPrivate.
        ''' Returns True when the list is empty or has no Group boxes.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV41.Device.Box.CUserBoxList) As Boolean

            'Result
            Dim result As Boolean

            Dim tmpReq As String
            Dim tmpRes As String

            Dim bx As DataObjectV41.Device.Box.CBoxInfo

            'For 
            Dim i As Integer

            Dim tmpReqTyp As String = "AppReqChangeUserBoxOwner"

            'BasicUserTyp = 0
            Dim tmpReqUsrId As Integer = 0
            'TimeOut
            Dim tmpReqTimeOut As Integer = 1000

            result = True

            Try

                For i = 0 To oUserBoxList.Count - 1

                    bx = oUserBoxList.Item(i)

                    ' The box's TrackID fills both UserName and TrackID in NewOwnerInfo; for
                    ' TrackID 5 both elements read 5. Unlike the Private variant, no value is
                    ' escaped.
                    If bx.ComInf.BoxAttribute.Attribute = "Group" Then

                        'Send Request

                        tmpReq = String.Format( _
                                          "<AppReqChangeUserBoxOwner>" & _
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
                                          m_AuthKey, m_LockKey, bx.TrackID, bx.TrackID, bx.BoxID)

                        ' Log entries and log() calls use the tag "ChangeBoxTypeToPrivate_Group",
                        ' so this method's results are told apart from the Private variant by that
                        ' suffix.
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", tmpReq)
                        tmpRes = m_Req.Request(tmpReqTyp, tmpReqUsrId, tmpReqTimeOut, tmpReq)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", tmpRes)


                        'Check ACK or NACK
                        m_Response = tmpRes
                        If Utility.CMessageUtility.IsAck(tmpRes, m_MessageNamespace) Then
                            log("ChangeBoxTypeToPrivate_Group", True, bx.BoxID, bx.TrackID)

                        Else
                            m_Fault = Utility.CMessageUtility.GetFault(tmpRes, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, bx.BoxID, bx.TrackID)
                            ' A NACK here also stops the track stage: a False return makes
                            ' WriteAuthDataforSuperRestore report BOX_CHANGE_OWNER and skip the
                            ' user stage.
                            If CanContinueBoxChange() Then
                                'Nop
                            Else
                                'Suspend Auth So Stop Sequens
                                result = False
                                Exit For
                            End If

                        End If

                    End If

                Next

            Catch ex As Exception
                ' An exception gives the same result as a NACK that may not be skipped, but it is
                ' logged with "Exception" in place of the box and track.
                result = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")

            End Try

            ChangeBoxTypeToGroup = result

        End Function


        ''' <summary>
        ''' Both directions go through Copy, so the caller gets and gives the result of Copy rather
        ''' than m_targetDevice itself. Setting Nothing throws at Value.Copy.
        ''' </summary>
        Public Property Device() As DataObjectV41.CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice.Copy
            End Get
            Set(ByVal Value As DataObjectV41.CDevice)
                m_targetDevice = Value.Copy
            End Set
        End Property

        ''' <summary>
        ''' Also goes through Copy. Execute may replace m_DeviceManagementInfo with credentials
        ''' typed into a dialog, and reading this property afterwards returns those.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo.Copy
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value.Copy
            End Set
        End Property

        ''' <summary>
        ''' Runs the whole sequence once and reports the outcome through LastError and m_result
        ''' rather than exceptions. Every early Return still passes through the Finally, so unlock,
        ''' logout and TaskEnd happen even when the device was never connected.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10)

            ' The B01 snapshot and the current DeviceData are kept as before and after data.
            ' DeviceData is then replaced with a copy of B02, so later steps that read DeviceData
            ' work on the restore data.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

            ' Reset before any step; the Finally block decides whether to fetch the OpenAPI error
            ' and which footer to write by comparing against NO_ERROR.
            LastError = ESDKLIBERROR.NO_ERROR

            'Sequence start
            Try

                myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                ' The admin password is asked for up front only when it is not saved. The parent
                ' is disabled during the modal dialog, and any result other than Cancel takes the
                ' entered info.
                If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    progressResume()
                End If


                ' Only a PasswordMismatch fault detail leads to the communication-setting dialog
                ' and a second Connect. Every other connect failure ends the sequence with
                ' CONNECT.
                If Not Connect(m_DeviceManagementInfo) Then
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting()
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo

                        'ShowPasswordInputView----------------------------------------
                        progressSuspend()
                        m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = DialogResult.Cancel Then
                            'If user cancel the communication setting, exit the sequence here.
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return
                        Else
                            'Finish ShowPasswordInputView----------------------------------

                            progressResume()
                            'Re-try Connection By using new user name and password
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData

                            ' The retry is made once. On both failure and success, the OpenAPI
                            ' user name and password are blanked when they are not to be saved, so
                            ' unsaved credentials are not kept in m_DeviceManagementInfo.
                            If Not Connect(m_DeviceManagementInfo) Then
                                If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                                End If

                                LastError = ESDKLIBERROR.CONNECT
                                Return
                            End If

                            If Not m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                'OpenAPI Password
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return
                    End If
                End If

                ' A failed login prompts for the admin password once and retries once. A second
                ' failure sets LOGIN.
                If Not Login() Then

                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView()

                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    Else
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    progressResume()
                    If Not Login() Then
                        LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Return
                    End If
                End If

                'wait after login.
                If AFTER_LOGIN_WAIT <> 0 Then
                    ' Thread.Sleep takes milliseconds, so the pause lasts AFTER_LOGIN_WAIT ms; a
                    ' value of 0 skips it.
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Return
                End If

                ' The device lock is taken only after login and the support-function read succeed.
                ' ExitDeviceLock in the Finally releases it on every later path.
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Return
                End If

                'AuditLog 
                Dim auditLogStatus As EAuditLogStatus

                ' A failure to read the audit log status is reported as GET_SUPPORTFUNCTION, not
                ' as a separate error.
                If Not GetAuditLogStatus(auditLogStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Return
                End If

                Dim auditLogMsgBox As Gui.Utility.CMessageBox

                ' A full audit log ends the sequence after an error box. A near-full log asks
                ' Yes/No, and only No cancels. Both cancels are reported as USER_CANCEL.
                If auditLogStatus = EAuditLogStatus.Full Then

                    'Cancel dialog on full.
                    auditLogMsgBox = New Gui.Utility.CMessageBox
                    progressResume()
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")

                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_result = False
                    Return
                ElseIf auditLogStatus = EAuditLogStatus.NearFull Then

                    Dim libResult As DialogResult

                    'Show pop to continue on Nearfull.
                    auditLogMsgBox = New Gui.Utility.CMessageBox
                    progressSuspend()
                    libResult = Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If libResult = DialogResult.No Then
                        'Cancel the execution.
                        progressResume()

                        'Logging Error here, execution stops -------------------
                        LastError = ESDKLIBERROR.USER_CANCEL

                        m_result = False
                        Return
                    End If
                    progressResume()
                End If


                ' Auth data is written only when the UserAuth function is loaded. Otherwise the
                ' sequence succeeds after locking and checking the audit log, with nothing
                ' written.
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.UserAuth) Then
                    RaiseEvent OnProgress(20)

                    If Not WriteAuthDataforSuperRestore(m_targetDevice) Then
                        'LastError is set in WriteAuthData
                        m_result = False
                        Return
                    End If

                    RaiseEvent OnProgress(95)

                    ' Re-reads the auth data after writing; a failure here only clears m_result
                    ' and leaves LastError as it is.
                    If Not GetAuthData() Then
                        m_result = False
                        Return
                    End If

                End If

                ' Reached only when every step above passed; m_result is the only success flag
                ' callers read.
                m_result = True
                'Sequence end
            Catch e As Exception
                'Unknown Error:Error do not have log
                LastError = ESDKLIBERROR.UNKNOWN
            Finally
                ' Runs on every exit, including each Return above: fetches the OpenAPI error
                ' detail only after a failure, releases the lock, waits, reads device status, logs
                ' out, waits again, writes the footer and closes the log. Errors in here are
                ' swallowed so that TaskEnd in the inner Finally is always raised.
                Try
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        'Exception handling
                        GetLastOpenApiError()
                    End If

                    ExitDeviceLock()

                    'wait after login.
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'DeviceStatus
                    GetDeviceStatus()
                    'logout
                    Logout()
                    'wait after login.
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' Chooses the footer from LastError, so a cancel or an early failure logs the
                    ' error footer even when no exception occurred.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    Try
                        myLogger.Close()
                    Catch e As Exception
                        'Nothing to do.
                    End Try
                Catch e As Exception
                    'Nothing to do
                Finally
                    RaiseEvent TaskEnd()
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Raises PauseProgress(False) first and then disables the parent through Invoke, which
        ''' blocks until the form is disabled.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        ''' <summary>
        ''' Runs the reverse of progressSuspend in reverse order: enable the parent first, then
        ''' raise PauseProgress(True).
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Delegate shapes used with m_Parent.Invoke: one with no arguments for the dialog methods,
        ''' and one with a Boolean for ParentEnable.
        ''' </summary>
        Delegate Sub showMessageDelegate()
        Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)

        ''' <summary>
        ''' Reads m_result, which stays False on cancel, failure or exception.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get
        End Property

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     Converts SDK Error Code to Integer
        ''' </summary>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Converts the fault code text with VB conversion rules: "12" gives 12, and
                ' non-numeric text throws InvalidCastException. The setter stores the number back
                ' as text.
                Return CType(m_Fault.faultcode, Integer)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes m_LastError directly; Execute mostly sets LastError but writes
        ''' m_LastError on the CONNECT path.
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the fault string of the latest fault stored in m_Fault by a NACK or by the error
        ''' lookup in the Finally block.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns an empty string when there is no logger; otherwise it returns the name of the
        ''' logger set up in the constructor.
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
        ''' Must be set before Execute, since the dialog owner and the Invoke target both come from
        ''' this form.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Invoked on the thread that owns m_Parent, so the form's Enabled property is changed from
        ''' its own UI thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        ''' <summary>
        ''' Shows the admin password dialog modally with m_Parent as owner and stores the result in
        ''' myDialogResult for Execute.
        ''' </summary>
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(Me.m_Parent)
        End Sub


        ''' <summary>
        ''' Same pattern for the communication-setting dialog; Execute reads myDialogResult after
        ''' Invoke returns.
        ''' </summary>
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
        End Sub

    End Class

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     WSDLファイルの取得を行うクラス 
    ''' </summary>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Public Class CWsdlController
        '''--------------------------------------------------------------------------------
        ''' <summary>
        '''     WSDLファイルが存在するフォルダパスを取得する.
        ''' </summary>
        ''' <param name="dataFolder"></param>
        ''' <param name="hostAddress"></param>
        ''' <param name="wsdlFileName"></param>
        ''' <param name="outFolder"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------------
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
            ' Builds dataFolder\WsdlCache\host with every colon in the host replaced by an
            ' underscore. It returns True and sets outFolder to that folder only when wsdlFileName
            ' exists inside it; otherwise outFolder is "" and the result is False. hostAddress is
            ' ByVal, so the replacement does not affect the caller.
            Dim directoryname As String
            Dim filename As String

            '":"を"_"に置き換える.
            If hostAddress.IndexOf(":") > -1 Then
                ' Replace changes all colons, not just the first: "host:8080" gives "host_8080"
                ' and "fe80::1" gives "fe80__1".
                hostAddress = Replace(hostAddress, ":", "_")

            End If

            directoryname = dataFolder & "\WsdlCache\" & hostAddress
            filename = directoryname & "\" & wsdlFileName

            ' File.Exists returns False both for a missing file and for a path it cannot check,
            ' and both lead to the False branch.
            If IO.File.Exists(filename) Then
                '出力用フォルダパスを設定.
                outFolder = directoryname

                Return True

            End If

            ' outFolder is ByRef, so callers always get a defined value even when no cached file
            ' is found.
            outFolder = ""

            Return False

        End Function

    End Class

  
End Namespace
