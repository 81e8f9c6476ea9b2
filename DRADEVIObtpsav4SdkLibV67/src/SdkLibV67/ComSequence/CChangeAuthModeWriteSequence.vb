' Changes a device's authentication mode as a sequence run behind a progress screen. Execute
' snapshots the device's current data (DeviceDataB02) and the wanted data (DeviceData), calls
' WriteDeviceInfo, and on success builds the result device exposed through the Device property.
' WriteDeviceInfo connects, logs in, locks the device, checks the audit log and that the
' authentication read now still matches the snapshot, and saves an encrypted backup. It then
' deletes and re-registers tracks and users, reassigns box owners and rereads the data. The
' private helpers renumber track IDs and auth numbers and share an old-to-new track ID table;
' errors are left in LastError and the stored fault for the IComExecutable properties.
Option Strict On
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility
Imports System.ComponentModel

Namespace SdkLibV67.ComSequence
    ''' <summary>
    ''' Sequence object driven through IComExecutable: the caller sets Parent, DeviceManagementInfo
    ''' and optionally BoxDeleteOption, calls Execute, then reads ExecuteResult, Device and the
    ''' error properties.
    ''' </summary>
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Copy of the target device that Execute fills with the written and reread data; handed
        ''' back through the Device property.
        ''' </summary>
        Private m_ResultDevice As DataObjectV67.CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo to encrypt the backup file written before any change is
        ''' made on the device.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Outcome of the last Execute call, taken from WriteDeviceInfo's return value and read
        ''' through ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form used as owner of the audit-log message boxes and disabled or enabled by
        ''' progressSuspend and progressResume; it must be set before Execute if those paths can be
        ''' reached.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' The base class receives the log and data folders; the data folder is where
        ''' WriteDeviceInfo places the backup file. The target device must carry both the current
        ''' data (DeviceDataB02) and the wanted data (DeviceData).
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV67.CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)

            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub

#Region " IComExecutable 実装 "
        ''' <summary>
        ''' Runs the whole change on the calling thread and always ends by raising NextProgress(100)
        ''' and TakEnd, whether or not the write succeeded.
        ''' </summary>
        Public Overloads Sub Execute() Implements DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.IComExecutable.Execute

            ' Lets the Windows Forms message loop process pending messages, such as showing the
            ' progress screen, before the blocking device calls start.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            If Me.m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
            End If
            ' The result device starts as a full copy of the target and is only partly overwritten
            ' below when the write succeeds.
            Me.m_ResultDevice = Me.m_targetDevice.Copy()

            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            '全てのデータを読み込んだ後は必ずセットする
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
            ' These two snapshots are what WriteDeviceInfo later compares against (the before
            ' data) and restores DeviceData from (the after data), so they must be taken before it
            ' runs.
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()
            ' WriteDeviceInfo reports success as its return value; details of a failure remain in
            ' LastError and the stored fault.
            Me.m_ExecuteResult = Me.WriteDeviceInfo()


            RaiseEvent NextProgress(100)
            If Me.m_ExecuteResult Then
                ' On success the result device is rebuilt from the before snapshot, and then the
                ' parts WriteDeviceInfo reread into the target's DeviceDataB02 (authentication,
                ' boxes, address, admin settings) replace the stale sections.
                Me.m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                Me.m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                'DBの値
                Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                Me.m_ResultDevice.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                Me.m_ResultDevice.DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                'MODELCNF情報  BTSDK_SMARTWORK_SUB203-00904
                Me.m_ResultDevice.DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                ' Admin device info is taken over from the target unchanged.
                Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy()

                'USWK#222
                Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy()

            End If

            ' Signals the end of the sequence to listeners; raised on both success and failure.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Performs the device-side change in a fixed order: connect, log in, lock, audit-log
        ''' check, conflict checks, backup, deletions, authentication write, re-registration, box
        ''' owner changes, operation level write, then rereads. Each failing step sets LastError and
        ''' returns False; NextProgress advances from 20 to 98 along the way.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim auditLogStatus As CSdkSequence.EAuditLogStatus
            Dim backupFileName As String = ""
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            Dim isSuccess As Boolean
            Dim backupContainer As BackupV67.CCommonBackupContainer

            ' Progress values are absolute percentages, not increments.
            RaiseEvent NextProgress(20)

            myLogger.LogHeader(DRADEVIO.bt.psa.v4.SdkLibV67.Logger.CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

            ' Connect and Login failures return before the Try block, so the Finally cleanup
            ' (unlock, logout, log footer, logger close) does not run for them.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)

            If Not Login() Then
                LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                Return False
            End If
            ' When AFTER_LOGIN_WAIT is nonzero, Thread.Sleep blocks this thread for that many
            ' milliseconds to give the device time after login; the same pause follows unlock and
            ' logout in the Finally block.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            Try
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' From here on the device is locked, and the Finally block always calls
                ' ExitDeviceLock, whatever the exit path.
                If Not EnterDeviceLock() Then
                    LastError = CSdkSequence.ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                If Not GetAuditLogStatus(auditLogStatus) Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log stops the sequence at once: the error box is shown on Parent
                ' and the failure is recorded as USER_CANCEL.
                If auditLogStatus = CSdkSequence.EAuditLogStatus.Full Then
                    Dim fullMessageBox As New CMessageBox()
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                ' A nearly full audit log asks the user; progress is paused and Parent disabled
                ' while the question is open, and a No answer ends the sequence as USER_CANCEL.
                If auditLogStatus = CSdkSequence.EAuditLogStatus.NearFull Then
                    Dim nearFullMessageBox As New CMessageBox()
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40)

                ' These reads refresh the current data held in the target device; their own
                ' failures return False without setting LastError here.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                If Not GetAuthData() Then
                    Return False
                End If

                ' Compares the authentication now held in DeviceDataB02 with the snapshot taken in
                ' Execute; any difference means the authentication changed since the data was
                ' prepared, and nothing is written.
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The security setting and the market area must be identical in the current and
                ' the wanted data; a mismatch stops the sequence with its own conflict error.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                RaiseEvent NextProgress(50)

                ' The backup goes into the data folder under a name built from the host address
                ' with colons replaced by underscores, since colons, as in IPv6 addresses such as
                ' fe80::1 becoming fe80__1, cannot appear in Windows file names.
                backupFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & _
                    BackupV67.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), _
                                                             BackupV67.CBackupConst.EFunctionType.ChangeModeWizard)
                ' The container is built from the target device as it stands after the reads
                ' above, so it holds the device state before any change.
                backupContainer = BackupV67.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), _
                                                                                          m_targetDevice, _
                                                                                          BackupV67.CBackupConst.EFunctionType.ChangeModeWizard)
                ' If the backup cannot be saved, nothing on the device has been changed yet and
                ' the sequence stops with SAVE_BACKUP_ERROR; the name is still set, so the Finally
                ' block records it for restore.
                isSuccess = BackupV67.CBackupDataFactory.SaveWithCryptoTo(backupContainer, backupFileName, m_CryptoKey)
                If Not isSuccess Then
                    LastError = CSdkSequence.ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' Resets the wanted data to the snapshot taken in Execute, so every write below
                ' starts from the values as they were when Execute began.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                ' Both helpers are called before any write, so whatever adjustment they make to
                ' the new AuthSetting, based on the current security setting and operation level,
                ' is in place when the checks and WriteAuthentication below read it.
                DRADEVIO.bt.psa.v4.SdkLibV67.Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, _
                                                                                                      m_targetDevice.DeviceData.Authentication.AuthSetting)
                DRADEVIO.bt.psa.v4.SdkLibV67.Converter.CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, _
                                                                                                     m_targetDevice.DeviceDataB02.Authentication.AuthSetting, _
                                                                                                     m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' Tracks are deleted only if track management is on now. If the new setting turns
                ' it off, the argument to DeleteTrackAll is True only when BoxDeleteOption is
                ' E_Delete; if it stays on, the argument is always False.
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If Not isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        If myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then
                            isSuccess = DeleteTrackAll(True)
                        Else
                            isSuccess = DeleteTrackAll(False)
                        End If
                    Else
                        isSuccess = DeleteTrackAll(False)
                    End If
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Same rule for users: deleted only when user authentication is on now, with the
                ' E_Delete option only mattering when the new setting turns user authentication
                ' off.
                If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If Not isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        If myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then
                            isSuccess = DeleteUserAll(True)
                        Else
                            isSuccess = DeleteUserAll(False)
                        End If
                    Else
                        isSuccess = DeleteUserAll(False)
                    End If
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' The new authentication setting is written after the deletions and before any
                ' track or user is registered again.
                isSuccess = WriteAuthentication()
                If Not isSuccess Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' When the new setting has track management on, all tracks are deleted once more
                ' after the setting write, and likewise users below, so registration starts from
                ' an empty list.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    isSuccess = DeleteTrackAll(False)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    isSuccess = DeleteUserAll(False)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Maps old track IDs to the new sequential ones; it is filled only when track
                ' management is on both before and after, and stays empty otherwise.
                Dim trackIDLinkTable As New System.Collections.Hashtable()

                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
                    isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' Renumbering has to happen before convertTrackData and registration, and
                    ' before updateLinkTrackID uses the table for users.
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, trackIDLinkTable)
                    convertTrackData(m_targetDevice)

                    ' Counters are set only after the tracks are registered, using the same
                    ' renumbered IDs.
                    isSuccess = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    isSuccess = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' Users are registered again only when user authentication is on both before and
                ' after; turning it on from off registers no users here.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso _
                    isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then

                    ' Users keep a link to their track only when the new setting uses track
                    ' management, remapped through the table; otherwise the link and track name
                    ' are cleared.
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLinkTable)
                    Else
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLinkTable)
                    End If
                    ' Auth numbers become 1, 2, 3... in collection order before registration and
                    ' counter setting.
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                   m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                    RaiseEvent NextProgress(80)

                    isSuccess = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                      m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    isSuccess = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' The current device auth method decides which auth data is written: CardAuth
                    ' writes every user in the collection, BiometricAuth writes a list derived
                    ' from the current users and the registered users, and any other method writes
                    ' none.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        isSuccess = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                        If Not isSuccess Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        Dim registUserList As DataObjectV67.Device.UserAuth.CUserInfoCollection = _
                            DRADEVIO.bt.psa.v4.SdkLibV67.Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                        Dim biometricUserList As DataObjectV67.Device.UserAuth.CUserInfoCollection = Nothing
                        biometricUserList = DRADEVIO.bt.psa.v4.SdkLibV67.Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
                                                                                                                                           registUserList)
                        isSuccess = WriteUserAuthData(biometricUserList, False)
                        If Not isSuccess Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    ' Private boxes are reassigned using the current box list and the current
                    ' authentication server list, so box owners can be matched to server indexes.
                    isSuccess = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, _
                                                       m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                       m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    isSuccess = WritePublicUser()
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' Whenever the new setting has a simple track mode, Group boxes are reassigned to
                ' their tracks, independent of the user branch above.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple.None Then
                    isSuccess = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If Not isSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                ' The operation level setting is written last; a failure is reported as
                ' GET_OPTION.
                If Not WriteOperationLevelSetting() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)

                ' The backup is removed once all writes have succeeded; later failures only
                ' concern rereading data.
                System.IO.File.Delete(backupFileName)

                ' Rereads the authentication data so DeviceDataB02 reflects what the device now
                ' holds; address and admin data are reread only for functions the management info
                ' has loaded.
                isSuccess = GetAuthData()
                If Not isSuccess Then
                    Return False
                End If

                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                    isSuccess = GetAddressData()
                    If Not isSuccess Then
                        Return False
                    End If
                End If

                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                    isSuccess = GetAdminData()
                    If Not isSuccess Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98)

                ' Box data is reread up to the user box maximum from the current box
                ' configuration, converted to Int32 for the call.
                If Not GetBoxData(System.Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                ' The reread authentication is copied into the result device here; Execute later
                ' replaces the result's DeviceDataB02 as a whole from DeviceData.
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                    ' Box names in abbreviation and program-key address entries are brought in
                    ' line with the reread box list before the address is copied into the result.
                    DRADEVIO.bt.psa.v4.SdkLibV67.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
                                                                                                          m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    DRADEVIO.bt.psa.v4.SdkLibV67.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                                                                          m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                ' The Finally block still runs before this value is returned.
                Return True

            Catch ex As Exception

            Finally
                ' Cleanup runs on every exit inside the Try block; its own errors are caught so a
                ' failed logout or log write does not replace the function's result.
                Try
                    ' On any error after the backup name was set, the management info is marked
                    ' for restore with the file name only, without its folder.
                    If LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        If Not backupFileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim backupFile As New System.IO.FileInfo(backupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = backupFile.Name
                        End If

                        ' The conflict errors come from local comparisons, so they are logged as
                        ' ConflictData; every other error is taken from the device's last OpenAPI
                        ' error.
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

                    ' Unlock, status read and logout always happen in this order, with the
                    ' optional wait after unlock and after logout.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The log footer reports success only if LastError is still NO_ERROR at this
                    ' point.
                    If LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV67.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV67.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As Exception
                End Try
            End Try

            ' Reached when an exception was caught in the Try block, after the Finally cleanup has
            ' run.
            Return False
        End Function

        ''' <summary>
        ''' Converts track fields in the wanted data only when the simple track mode switches
        ''' between Password and Account; any other pair of old and new modes leaves the tracks
        ''' untouched.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As DataObjectV67.CDevice)
            Dim isConvert As Boolean = False
            Dim newMode As DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple
            Dim oldMode As DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            newMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            If oldMode = DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password AndAlso _
                newMode = DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                isConvert = True
            ElseIf oldMode = DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account AndAlso _
                newMode = DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
                isConvert = True
            End If

            If Not isConvert Then
                Return
            End If

            ' For example, switching to Password turns a track named Sales with password 1234 into
            ' name 1234 with empty info; switching to Account copies the name Sales into both
            ' password and info.
            Dim trackList As DataObjectV67.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            For i As Integer = 0 To trackList.Count - 1
                If newMode = DataObjectV67.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
                    trackList.Item(i).TrackSetting.TrackName = trackList.Item(i).TrackSetting.TrackPassword
                    trackList.Item(i).TrackSetting.TrackInfo = ""
                Else
                    trackList.Item(i).TrackSetting.TrackPassword = trackList.Item(i).TrackSetting.TrackName
                    trackList.Item(i).TrackSetting.TrackInfo = trackList.Item(i).TrackSetting.TrackName
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reassigns each Private box to the user who created it, with one owner-change request per
        ''' box. The server name to index table is built only from entries whose IsEntry is true; a
        ''' box whose server name is in it gets a ServerIndex element, any other box is sent without
        ''' one.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV67.Device.Box.CUserBoxList, _
                                                  ByVal oUserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal oAuthenticationServerInfoList As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            Dim result As Boolean
            Dim retryCount As Integer = 0
            ' Passed with a retry count of zero to m_Req.Request for every request in this method.
            Dim timeout As Integer = 1000
            result = True
            Dim serverIndex As Short
            Dim serverIndexTable As New System.Collections.Hashtable()
            Dim requestXml, responseXml As String
            Dim boxInfo As DataObjectV67.Device.Box.CBoxInfo
            Dim index As Integer

            Try
                If oAuthenticationServerInfoList IsNot Nothing Then
                    For Each serverInfo As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If serverInfo.IsEntry() Then
                            serverIndexTable(serverInfo.ServerName) = System.Convert.ToInt16(serverInfo.Index)
                        End If
                    Next
                End If

                For index = 0 To oUserBoxList.Count - 1
                    boxInfo = oUserBoxList(index)
                    If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If serverIndexTable.Contains(boxInfo.ServerName) Then
                            serverIndex = System.Convert.ToInt16(serverIndexTable(boxInfo.ServerName))
                            ' The creator's user name is escaped with SecurityElement.Escape so
                            ' characters such as & or < cannot break the request XML.
                            requestXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                       m_AuthKey, _
                                                       m_LockKey, _
                                                       System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), _
                                                       String.Format("<ServerIndex>{0}</ServerIndex>", serverIndex.ToString()), _
                                                       boxInfo.BoxID)
                        Else
                            requestXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                       m_AuthKey, _
                                                       m_LockKey, _
                                                       System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), _
                                                       "", _
                                                       boxInfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", requestXml)
                        ' The raw response is kept in m_Response, and a non-ACK response fills
                        ' m_Fault, so the error properties show the last box that failed.
                        responseXml = m_Req.Request("AppReqChangeUserBoxOwner", retryCount, timeout, requestXml)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", responseXml)
                        m_Response = responseXml

                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, boxInfo.BoxID, boxInfo.CreateInf.UserName)
                            ' With CanContinueBoxChange set, a failed box is logged and skipped
                            ' and the method can still return True; otherwise the first failure
                            ' stops the loop and returns False.
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            result = False
                            Exit For
                        End If
                        Me.log("ChangeBoxTypeToPrivate", True, boxInfo.BoxID, boxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                ' Any exception ends the loop and makes the method return False, logged with
                ' Exception in place of box and user.
                result = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Reassigns each Group box to its track as owner: the box's TrackID is sent both as the
        ''' user name and as the track ID, always with server index 1; failure handling matches
        ''' ChangeBoxTypeToPrivate.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV67.Device.Box.CUserBoxList) As Boolean
            Dim result As Boolean
            Dim retryCount As Integer = 0
            Dim timeout As Integer = 1000
            result = True
            Dim requestXml, responseXml As String
            Dim boxInfo As DataObjectV67.Device.Box.CBoxInfo
            Dim index As Integer

            Try
                For index = 0 To oUserBoxList.Count - 1
                    boxInfo = oUserBoxList(index)
                    If boxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        requestXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                   m_AuthKey, _
                                                   m_LockKey, _
                                                   boxInfo.TrackID, _
                                                   boxInfo.TrackID, _
                                                   boxInfo.BoxID)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", requestXml)
                        responseXml = m_Req.Request("AppReqChangeUserBoxOwner", retryCount, timeout, requestXml)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", responseXml)
                        m_Response = responseXml

                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate_Group", False, boxInfo.BoxID, boxInfo.TrackID)
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            result = False
                            Exit For
                        End If
                        Me.log("ChangeBoxTypeToPrivate_Group", True, boxInfo.BoxID, boxInfo.TrackID)
                    End If
                Next
            Catch ex As Exception
                result = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Reassigns every Group and Private box to the Public owner with server index 1. Private
        ''' boxes send track ID 1, while Group boxes send their own TrackID; Public boxes are
        ''' skipped. Failure handling matches the other owner-change methods.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV67.Device.Box.CUserBoxList) As Boolean
            Dim result As Boolean
            Dim retryCount As Integer = 0
            Dim timeout As Integer = 1000
            result = True
            Dim requestXml, responseXml As String
            Dim boxInfo As DataObjectV67.Device.Box.CBoxInfo
            Dim trackID As String
            Dim index As Integer

            Try
                For index = 0 To oUserBoxList.Count - 1
                    boxInfo = oUserBoxList(index)
                    If boxInfo.ComInf.BoxAttribute.Attribute = "Group" Or boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            trackID = "1"
                        Else
                            trackID = boxInfo.TrackID
                        End If
                        requestXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                   m_AuthKey, _
                                                   m_LockKey, _
                                                   trackID, _
                                                   boxInfo.BoxID)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", requestXml)
                        responseXml = m_Req.Request("AppReqChangeUserBoxOwner", retryCount, timeout, requestXml)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", responseXml)
                        m_Response = responseXml

                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, boxInfo.BoxID, "Public")
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            result = False
                            Exit For
                        End If
                        Me.log("ChangeBoxTypeToPublic", True, boxInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                result = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Gives tracks sequential IDs by position, marks each as modified and records old to new
        ''' in the table. Example: IDs 5, 9, 12 become 1, 2, 3 and the table holds 5 to 1, 9 to 2,
        ''' 12 to 3; duplicate old IDs keep only the last mapping.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As DataObjectV67.Device.UserAuth.CTrackInfoCollection, _
                                    ByVal oTrackIDLinkTable As System.Collections.Hashtable)
            Dim newTrackID, oldTrackID As String
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                oldTrackID = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                newTrackID = (i + 1).ToString()
                oTrackInfoCollection.Item(i).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection.Item(i).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(oldTrackID) = newTrackID
            Next
        End Sub

        ''' <summary>
        ''' Rewrites each user's track ID through the table; null, empty or unknown IDs stay as they
        ''' are, so with the table above a user on track 9 moves to 2 while one on track 7 keeps 7.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                                      ByVal oLinkHash As System.Collections.Hashtable)
            Dim trackID As String
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                trackID = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                If trackID IsNot Nothing AndAlso Not trackID.Equals("") AndAlso oLinkHash.ContainsKey(trackID) Then
                    oUserInfoCollection.Item(i).AuthUserSetting.TrackID = System.Convert.ToString(oLinkHash(trackID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Empties the track ID and track name of every user; the table argument is not read.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                                   ByVal oLinkHash As System.Collections.Hashtable)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(i).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' Gives users auth numbers by position (first user 1, second 2, and so on) in both the
        ''' setting and the counter, and marks each as modified so it is written again.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                                   ByVal sAuthType As String)
            Dim startIndex As Integer = 0
            Dim authNo As String
            For i As Integer = startIndex To oUserInfoCollection.Count - 1
                authNo = (i + 1).ToString()
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = authNo
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = authNo
                oUserInfoCollection.Item(i).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub

        ''' <summary>
        ''' Returns the result device built by Execute, not the target device passed to the
        ''' constructor.
        ''' </summary>
        Public Property Device() As DataObjectV67.CDevice Implements DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV67.CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property
        ''' <summary>
        ''' Only meaningful after Execute has run; before that it is False.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property
        ''' <summary>
        ''' Must be set before Execute reaches the audit-log dialogs, which use this form as owner
        ''' and Invoke target.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                Me.m_Parent = Value
            End Set
        End Property
        Public Event PauseProgress(ByVal ProgressState As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' The fault code is kept as text, so the getter converts it with CInt and the setter
        ''' stores the number back as a string.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(Me.m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                Me.m_Fault.faultcode = CStr(Value)
            End Set
        End Property
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns an empty string when no fault has been recorded.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If Me.m_Fault Is Nothing Then
                    Return ""
                End If
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        Public Event NextProgress(ByVal position As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when at least one of the ADMIN, USER or ADDRESS functions is set to be loaded from
        ''' the device; checked in that order with the first match returning.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean


            If Me.isLoadFromDevice(_DeviceManagementInfo, _
                            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                Return True
            End If

            If Me.isLoadFromDevice(_DeviceManagementInfo, _
                            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.USER) Then
                Return True
            End If


            If Me.isLoadFromDevice(_DeviceManagementInfo, _
                            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                Return True
            End If


            Return False
        End Function
        ''' <summary>
        ''' A function counts as loaded from the device only when its load config has DoLoad set and
        ''' its load option is e_FromDevice.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                          ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim LoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig

            LoadConfig = _DeviceManagementInfo.LoadConfigList.get_ItemByFunction(_Function)

            If LoadConfig.DoLoad AndAlso _
                LoadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.e_FromDevice Then
                Return True
            End If
            Return False
        End Function


        ''' <summary>
        ''' Signature used to marshal ParentEnable onto the form's thread through Control.Invoke.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

#Region "進捗状況及び完了をプログレス画面に伝えるイベント"

        'イベントを発生させるためのイベントハンドラ定義
        Private Sub progressSuspend()
            ' Pausing first tells the progress screen to pause, then disables Parent on its UI
            ' thread via Invoke, so the user cannot interact while a dialog is pending.
            RaiseEvent PauseProgress(False)
            Dim d As New EnablerDelegate(AddressOf ParentEnable)
            Call m_Parent.Invoke(d, New Object() {False})
        End Sub

        ''' <summary>
        ''' Reverses progressSuspend in the opposite order: re-enable Parent on its thread, then let
        ''' the progress screen resume.
        ''' </summary>
        Private Sub progressResume()
            Dim d As New EnablerDelegate(AddressOf ParentEnable)
            Call m_Parent.Invoke(d, New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

#End Region
        ''' <summary>
        ''' Returns an empty string when no logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Only ever run through Invoke from progressSuspend and progressResume, so the Enabled
        ''' change happens on the form's own thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

#Region " NextDeviceイベント利用せず this method so implement. Bug No.1087"
        ''' <summary>
        ''' Declared only to satisfy IComExecutable; nothing in this class raises it.
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
#End Region

#End Region
        ''' <summary>
        ''' Write-only switch read by WriteDeviceInfo when the new setting turns off track
        ''' management or user authentication.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
        ''' <summary>
        ''' E_Public by default; only E_Delete makes DeleteTrackAll and DeleteUserAll receive True.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    End Class


End Namespace
