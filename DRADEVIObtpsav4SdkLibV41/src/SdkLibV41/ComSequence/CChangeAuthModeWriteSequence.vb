' Changes a device's authentication mode by sending request messages to the device, keeping an
' encrypted backup until the writes finish. Execute snapshots the current (DeviceDataB02) and
' edited (DeviceData) data and then calls WriteDeviceInfo. That method connects, logs in, locks,
' checks the audit log and conflicts, saves the backup, and makes boxes public. It then writes the
' setting, re-registers tracks and users under renumbered IDs, restores box owners and reloads the
' device. Once past login, its Finally block always unlocks, logs out and closes the log, and on
' error records the backup for restore.
Imports DRADEVIO.bt.psa.v4.ComUtility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports kernel = DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui.Form
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Network
Imports kernelV30 = DRADEVIO.bt.psa.v3.kernel
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Converter
Imports DRADEVIO.bt.psa.v4.BackupV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Setting
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV41.ComSequence
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub
        Public Event OnProgress(ByVal percentage As Integer)

#Region "Public Methods"
        Public Sub Execute() Implements IComExecutable.Execute
            Application.DoEvents()
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
            End If
            ' The result starts as a copy of the target, so Device returns it unmerged when
            ' WriteDeviceInfo fails.
            m_ResultDevice = m_targetDevice.Copy()

            Me.m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            ' m_BeforeDeviceData is the device state the edit was based on and is used for the
            ' conflict check. m_AfterDeviceData keeps the user's edits so WriteDeviceInfo can
            ' reinstate them after its reads.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            Me.m_ExecuteResult = WriteDeviceInfo()
            ' Progress reaches 100 before the result is merged below.
            RaiseEvent NextProgress(100)


            If Me.m_ExecuteResult = True Then
                ' On success most of the result comes from the pre-change snapshot.
                ' Authentication, boxes, addresses and admin settings are instead taken from the
                ' target's DeviceDataB02 after the reads at the end of WriteDeviceInfo.
                ' DeviceDataB02 is then made equal to DeviceData so the result carries no pending
                ' edits.
                Me.m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                Me.m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy()

                Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                Me.m_ResultDevice.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                Me.m_ResultDevice.DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                Me.m_ResultDevice.DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy()
                Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy()
            End If
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Returns True only after every step succeeds. Each failing step sets its own LastError
        ''' code and returns False, and a caught exception also ends in False.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim _auditLogStatus As CSdkSequence.EAuditLogStatus
            Dim _backupFileName As String = ""
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            Dim _ret As Boolean
            Dim _backupContainer As CCommonBackupContainer
            Dim _trackIDLinkTable As Hashtable

            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))
            ' Connection and login failures return before the Try, so no unlock, logout or log
            ' footer happens for them.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            If Not Login() Then
                LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                Return False
            End If
            ' AFTER_LOGIN_WAIT is passed to Thread.Sleep in milliseconds. It pauses after login,
            ' after unlocking and after logout, and zero skips every pause.
            If AFTER_LOGIN_WAIT <> 0 Then
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            Try
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' ExitDeviceLock in Finally runs even when this call failed.
                If Not EnterDeviceLock() Then
                    LastError = CSdkSequence.ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                If Not GetAuditLogStatus(_auditLogStatus) Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full audit log shows an error dialog and aborts with USER_CANCEL.
                If _auditLogStatus = CSdkSequence.EAuditLogStatus.Full Then
                    Dim _errorBox As New CMessageBox()
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                ' A nearly full audit log asks the user and aborts only on No. The parent form is
                ' disabled while the dialog is open and re-enabled on either answer.
                If _auditLogStatus = CSdkSequence.EAuditLogStatus.NearFull Then
                    Dim _warningBox As New CMessageBox()
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        progressResume()
                        LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If
                RaiseEvent NextProgress(40)

                ' These reads report their own failure without a LastError code assigned here.
                If Not GetAdminDataCommon() Then
                    Return False
                End If
                If Not GetAuthData() Then
                    Return False
                End If

                ' The authentication in DeviceDataB02, after GetAuthData, must equal the snapshot
                ' from Execute. Security mode and market area must also match between current and
                ' edited data. Any difference aborts before the backup or any write.
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                RaiseEvent NextProgress(50)

                ' Colons in the host address are replaced because Windows file names cannot
                ' contain them. _backupFileName is set before the save, so from here any error
                ' makes Finally point SuperRestoreInfo at this file.
                _backupFileName = m_DataFolder & IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.ChangeModeWizard)
                _backupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.ChangeModeWizard)
                ' The backup holds the target as read above and is encrypted with the
                ' constructor's key. Nothing is written to the device until it is saved.
                _ret = CBackupDataFactory.SaveWithCryptoTo(_backupContainer, _backupFileName, m_CryptoKey)
                If Not _ret Then
                    LastError = CSdkSequence.ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' DeviceData is reset to the edited copy from Execute, discarding any change made
                ' to it since then, so the writes below use the user's edits.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()
                RaiseEvent NextProgress(60)

                ' Every Private and Group box is made Public before the mode changes. Owners are
                ' reassigned afterwards by ChangeBoxTypeToPrivate and ChangeBoxTypeToGroup.
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' Both utilities adjust the edited AuthSetting before it is written. The first
                ' works from the current security setting; the second works from the edited
                ' operation level and both auth settings.
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)

                _ret = WriteAuthentication()
                If Not _ret Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Existing tracks and users are deleted whenever the new setting uses them. They
                ' are re-registered below only if the old setting used them too.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    _ret = DeleteTrackAll()
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    _ret = DeleteUserAll()
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Maps old track ID to new track ID. renumberTrackID fills it and
                ' updateLinkTrackID reads it, and it stays empty when tracks are not carried over.
                _trackIDLinkTable = New Hashtable()
                ' Tracks are carried over only when both the old and new settings use track
                ' management. They are renumbered 1..n, converted for an Account/Password switch,
                ' registered, and then have their counters set.
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, _trackIDLinkTable)
                    convertTrackData(m_targetDevice)
                    _ret = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)
                    _ret = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' Users are carried over only when both settings use user authentication. Their
                ' track links are remapped through the table while tracks stay on and cleared
                ' otherwise, and AuthNo is renumbered before registration.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, _trackIDLinkTable)
                    Else
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, _trackIDLinkTable)
                    End If
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)
                    RaiseEvent NextProgress(80)

                    ' Users are registered under the edited AuthMode, and their counters are then
                    ' written from the same collection.
                    _ret = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    _ret = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' Per-user auth data is written only when the current device auth method is
                    ' exactly BiometricAuth or CardAuth.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        _ret = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                        If Not _ret Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    ' Private boxes are returned to their creators. With server authentication the
                    ' owner's server index is looked up by server name; otherwise server index 1
                    ' is sent.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                        _ret = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                        If Not _ret Then
                            LastError = CSdkSequence.ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    Else
                        _ret = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                        If Not _ret Then
                            LastError = CSdkSequence.ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If

                    ' Runs after box owners are restored; a failure reports SET_AUTHSETTING.
                    _ret = WritePublicUser()
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' Group boxes are returned to their tracks whenever the new simple track mode is
                ' not None.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    _ret = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If Not _ret Then
                        LastError = CSdkSequence.ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                If Not WriteOperationLevelSetting() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                RaiseEvent NextProgress(90)

                ' The backup is deleted only after every write has succeeded, so it remains on
                ' disk for any earlier failure.
                IO.File.Delete(_backupFileName)

                ' The device is re-read so the result reflects what was written. Address and admin
                ' data are read only when their functions are configured to load.
                _ret = GetAuthData()
                If Not _ret Then
                    Return False
                End If
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Function_Address) Then
                    _ret = GetAddressData()
                    If Not _ret Then
                        Return False
                    End If
                End If
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Function_Device) Then
                    _ret = GetAdminData()
                    If Not _ret Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(98)

                ' MaxNumberOfBox from the current box configuration is converted to Int32 and
                ' passed as the box count.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Function_Address) Then
                    ' Box names in abbreviated and program-key addresses are refreshed from the
                    ' re-read box list before the address data is copied to the result.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                Return True
            Catch ex As Exception
            Finally
                ' Runs for every exit after login, including returns and caught exceptions. Its
                ' own exceptions are swallowed so they never change the return value.
                Try
                    If LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        If Not _backupFileName.Equals("") Then
                            ' Only the file name, without its directory, is stored for restore.
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim _fileInfo As New IO.FileInfo(_backupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = _fileInfo.Name
                        End If
                        ' Conflict errors are logged as ConflictData; every other error fetches
                        ' the device's last OpenAPI error.
                        Select Case LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select
                    End If

                    ' Unlocking, the status read and logout happen on success and failure alike.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
            ' Reached only after an exception was caught; LastError keeps whatever value it
            ' already had.
            Return False
        End Function
#End Region

        ''' <summary>
        ''' Rewrites the edited track list in place only when the simple track mode switches between
        ''' Password and Account. Switching to Password copies TrackPassword into TrackName and
        ''' blanks TrackInfo. Switching to Account copies TrackName into TrackPassword and
        ''' TrackInfo. For example, name N and password P become name P with empty info on a switch
        ''' to Password.
        ''' </summary>
        Private Sub convertTrackData(ByVal oDevice As CDevice)
            Dim _needConvert As Boolean = False
            Dim _afterMode As CAuthSetting.ETrackModeSimple
            Dim _beforeMode As CAuthSetting.ETrackModeSimple = oDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            _afterMode = oDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            If _beforeMode = CAuthSetting.ETrackModeSimple.Password AndAlso _afterMode = CAuthSetting.ETrackModeSimple.Account Then
                _needConvert = True
            ElseIf _beforeMode = CAuthSetting.ETrackModeSimple.Account AndAlso _afterMode = CAuthSetting.ETrackModeSimple.Password Then
                _needConvert = True
            End If
            If Not _needConvert Then
                Return
            End If

            Dim _trackCollection As CTrackInfoCollection = oDevice.DeviceData.Authentication.TrackCollection
            For _index As Integer = 0 To _trackCollection.Count - 1
                If _afterMode = CAuthSetting.ETrackModeSimple.Password Then
                    _trackCollection.Item(_index).TrackSetting.TrackName = _trackCollection.Item(_index).TrackSetting.TrackPassword
                    _trackCollection.Item(_index).TrackSetting.TrackInfo = ""
                Else
                    _trackCollection.Item(_index).TrackSetting.TrackPassword = _trackCollection.Item(_index).TrackSetting.TrackName
                    _trackCollection.Item(_index).TrackSetting.TrackInfo = _trackCollection.Item(_index).TrackSetting.TrackName
                End If
            Next
        End Sub

        ''' <summary>
        ''' Sends one AppReqChangeUserBoxOwner per Private box, making the box's creator its owner
        ''' as a User with server index 1 and track 1. The name is XML-escaped in the request but
        ''' logged unescaped, with the auth key masked. A rejected request stores the fault, then
        ''' skips to the next box when CanContinueBoxChange is set or stops with False. An exception
        ''' also gives False.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection) As Boolean
            Dim _result As Boolean
            Dim _retry As Integer = 0
            Dim _timeout As Integer = 1000
            _result = True
            Dim _request, _response As String
            Dim _boxInfo As CBoxInfo
            Try
                For _index As Integer = 0 To oUserBoxList.Count - 1
                    _boxInfo = oUserBoxList(_index)
                    If _boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim _format As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        _request = String.Format(_format, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_boxInfo.CreateInf.UserName), _boxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", String.Format(_format, "********", m_LockKey, _boxInfo.CreateInf.UserName, _boxInfo.BoxID))
                        ' Retry 0 and timeout 1000 are passed to m_Req.Request for every box.
                        _response = m_Req.Request("AppReqChangeUserBoxOwner", _retry, _timeout, _request)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", _response)
                        ' m_Response keeps the latest reply, so after the loop it holds the last
                        ' box's response.
                        m_Response = _response
                        If Not CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, _boxInfo.BoxID, _boxInfo.CreateInf.UserName)
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            _result = False
                            Exit Try
                        End If
                        Me.log("ChangeBoxTypeToPrivate", True, _boxInfo.BoxID, _boxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                _result = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return _result
        End Function

        ''' <summary>
        ''' Server-authentication form of ChangeBoxTypeToPrivate. Only entry servers are indexed, by
        ''' ServerName, and a box whose ServerName is not in that table is skipped whatever its
        ''' attribute. A Private box on a server with Index 2 is sent with ServerIndex 2.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim _result As Boolean
            Dim _retry As Integer = 0
            Dim _timeout As Integer = 1000
            _result = True
            Dim _serverIndex As Short
            Dim _serverIndexTable As New Hashtable()
            Dim _request, _response As String
            Dim _boxInfo As CBoxInfo
            Dim _serverInfo As CAuthenticationServerInfo
            Try
                For Each _serverInfo In oAuthenticationServerInfoList
                    If _serverInfo.IsEntry() Then
                        ' A repeated server name overwrites the earlier index, so the last entry
                        ' wins.
                        _serverIndexTable(_serverInfo.ServerName) = Convert.ToInt16(_serverInfo.Index)
                    End If
                Next

                For _index As Integer = 0 To oUserBoxList.Count - 1
                    _boxInfo = oUserBoxList(_index)
                    If _serverIndexTable.Contains(_boxInfo.ServerName) Then
                        _serverIndex = Convert.ToInt16(_serverIndexTable(_boxInfo.ServerName))
                        If _boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            Dim _format As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>{3}</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                            _request = String.Format(_format, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_boxInfo.CreateInf.UserName), _serverIndex.ToString(), _boxInfo.BoxID)
                            myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_In", String.Format(_format, "********", m_LockKey, _boxInfo.CreateInf.UserName, _serverIndex.ToString(), _boxInfo.BoxID))
                            _response = m_Req.Request("AppReqChangeUserBoxOwner", _retry, _timeout, _request)
                            myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_Out", _response)
                            m_Response = _response
                            If Not CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                                m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                                Me.log("ChangeBoxTypeToPrivate", False, _boxInfo.BoxID, _boxInfo.CreateInf.UserName)
                                If CanContinueBoxChange Then
                                    Continue For
                                End If
                                _result = False
                                Exit Try
                            End If
                            Me.log("ChangeBoxTypeToPrivate", True, _boxInfo.BoxID, _boxInfo.CreateInf.UserName)
                        End If
                    End If
                Next
            Catch ex As Exception
                _result = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return _result
        End Function

        ''' <summary>
        ''' Returns each Group box to its track: the new owner has type Track, and the box's TrackID
        ''' is used as both UserName and TrackID. Rejections and exceptions are handled as in
        ''' ChangeBoxTypeToPrivate and logged under ChangeBoxTypeToPrivate_Group.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim _result As Boolean
            Dim _retry As Integer = 0
            Dim _timeout As Integer = 1000
            _result = True
            Dim _request, _response As String
            Dim _boxInfo As CBoxInfo
            Try
                For _index As Integer = 0 To oUserBoxList.Count - 1
                    _boxInfo = oUserBoxList(_index)
                    If _boxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        Dim _format As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        _request = String.Format(_format, m_AuthKey, m_LockKey, _boxInfo.TrackID, _boxInfo.TrackID, _boxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", String.Format(_format, "********", m_LockKey, _boxInfo.TrackID, _boxInfo.TrackID, _boxInfo.BoxID))
                        _response = m_Req.Request("AppReqChangeUserBoxOwner", _retry, _timeout, _request)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", _response)
                        m_Response = _response
                        If Not CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate_Group", False, _boxInfo.BoxID, _boxInfo.TrackID)
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            _result = False
                            Exit Try
                        End If
                        Me.log("ChangeBoxTypeToPrivate_Group", True, _boxInfo.BoxID, _boxInfo.TrackID)
                    End If
                Next
            Catch ex As Exception
                _result = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return _result
        End Function

        ''' <summary>
        ''' Makes every Private or Group box Public and skips other attributes. Private boxes send
        ''' TrackID 1 and Group boxes send their own TrackID. Rejections honour CanContinueBoxChange
        ''' as the other owner changes do.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim _result As Boolean
            Dim _retry As Integer = 0
            Dim _timeout As Integer = 1000
            _result = True
            Dim _request, _response As String
            Dim _boxInfo As CBoxInfo
            Dim _trackID As String
            Try
                For _index As Integer = 0 To oUserBoxList.Count - 1
                    _boxInfo = oUserBoxList(_index)
                    If _boxInfo.ComInf.BoxAttribute.Attribute = "Group" Or _boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If _boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            _trackID = "1"
                        Else
                            _trackID = _boxInfo.TrackID
                        End If
                        Dim _format As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        _request = String.Format(_format, m_AuthKey, m_LockKey, _trackID, _boxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", String.Format(_format, "********", m_LockKey, _trackID, _boxInfo.BoxID))
                        _response = m_Req.Request("AppReqChangeUserBoxOwner", _retry, _timeout, _request)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", _response)
                        m_Response = _response
                        If Not CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, _boxInfo.BoxID, "Public")
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            _result = False
                            Exit Try
                        End If
                        Me.log("ChangeBoxTypeToPublic", True, _boxInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                _result = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return _result
        End Function

        ''' <summary>
        ''' Renumbers tracks to 1..n in collection order on both setting and counter, marks each
        ''' Modified, and records old to new in the link table. With old IDs 5 and 9, the tracks
        ''' become 1 and 2 and the table holds 5 to 1 and 9 to 2. A repeated old ID keeps only its
        ''' last mapping.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            For _index As Integer = 0 To oTrackInfoCollection.Count - 1
                Dim _newTrackID, _oldTrackID As String
                _oldTrackID = oTrackInfoCollection.Item(_index).TrackSetting.TrackID
                _newTrackID = (_index + 1).ToString()
                oTrackInfoCollection.Item(_index).TrackSetting.TrackID = _newTrackID
                oTrackInfoCollection.Item(_index).TrackCounter.TrackID = _newTrackID
                oTrackInfoCollection.Item(_index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(_oldTrackID) = _newTrackID
            Next
        End Sub

        ''' <summary>
        ''' Replaces each user's TrackID with its renumbered value. IDs that are Nothing, empty or
        ''' not in the table are left unchanged.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For _index As Integer = 0 To oUserInfoCollection.Count - 1
                Dim _trackID As String
                _trackID = oUserInfoCollection.Item(_index).AuthUserSetting.TrackID
                If _trackID IsNot Nothing AndAlso Not _trackID.Equals("") AndAlso oLinkHash.ContainsKey(_trackID) Then
                    oUserInfoCollection.Item(_index).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(_trackID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Blanks every user's track ID and name when the new setting has no track management.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For _index As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection.Item(_index).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(_index).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' Sets AuthNo to 1..n in collection order on both setting and counter and marks each user
        ''' Modified, so registration sends contiguous numbers.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            For _index As Integer = 0 To oUserInfoCollection.Count - 1
                Dim _authNo As String
                _authNo = (_index + 1).ToString()
                oUserInfoCollection.Item(_index).AuthUserSetting.AuthNo = _authNo
                oUserInfoCollection.Item(_index).AuthCounter.AuthNo = _authNo
                oUserInfoCollection.Item(_index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub

#Region "Property"
        '結果のデバイスを外部に返すようのProperty
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As Form)
                Me.m_Parent = value
            End Set
        End Property
        Public Event PauseProgress(ByVal isonTaskbar As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Property DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property


        Public Property LastErrorInfo As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property


        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault has been recorded.
                If m_Fault Is Nothing Then
                    Return ""
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' Shadows hides any same-named base member, so RaiseEvent in this class raises these
        ''' declarations, which are the ones bound to IComExecutable.
        ''' </summary>
        Public Shadows Event NextProgress(ByVal completedPercentage As Double) Implements IComExecutable.NextProgress
        Public Shadows Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice


        ''' <summary>
        ''' Set to a copy of the target in Execute and returned by Device.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key used to encrypt the backup file in WriteDeviceInfo.
        ''' </summary>
        Private m_CryptoKey As String
        Private m_ExecuteResult As Boolean
        Private m_Parent As Form

#End Region

        ''' <summary>
        ''' True when the Device, User or Address load config loads with the FromDevice option. The
        ''' checks run in that order and stop at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Function_Device) = True Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Function_User) = True Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Function_Address) = True Then
                Return True
            End If
            Return False
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim _loadconfig As InterfaceDefine.DeviceManagement.CLoadConfig
            _loadconfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _loadconfig.DoLoad = True AndAlso _loadconfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Matches ParentEnable so that it can be marshalled through Control.Invoke.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        ''' <summary>
        ''' Raises PauseProgress(False) and then disables the parent; progressResume reverses the
        ''' order. Control.Invoke runs ParentEnable on the form's thread and waits for it, so this
        ''' works from a worker thread, but m_Parent must be set and have a handle.
        ''' </summary>
        Private Sub progressSuspend()
            ''進捗表示画面を前面化する
            RaiseEvent PauseProgress(False)
            ''メニューイベントを止める
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            ''進捗表示画面を前面化する
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string when no logger exists.
        ''' </summary>
        ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                If (myLogger Is Nothing) Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Target of the Invoke calls, so the Enabled change always runs on the form's thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            Me.m_Parent.Enabled = IsEnable
        End Sub


    End Class
End Namespace
