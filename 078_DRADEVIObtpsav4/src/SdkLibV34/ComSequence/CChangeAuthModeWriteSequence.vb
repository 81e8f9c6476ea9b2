' Changes a device's authentication mode. It writes an edited target settings snapshot to the
' device over XML requests, then rebuilds the data that depends on that mode. Execute copies the
' device's current data (DeviceDataB02) and the edited target (DeviceData), runs WriteDeviceInfo,
' and on success builds the result device that the Device property returns. WriteDeviceInfo
' connects, logs in, locks the device, checks the audit log and looks for conflicting changes. It
' then saves an encrypted backup, makes boxes public, writes the authentication setting, deletes
' and re-registers tracks and users with renumbered IDs, reassigns box owners and reads fresh data
' back. Progress goes out through NextProgress, from 10 up to 100, and the Finally block unlocks,
' logs out and closes the logger.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Box
Imports DRADEVIO.bt.psa.v4.BackupV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.utility
Imports System.IO
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV34.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV34.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV34.Converter

Namespace SdkLibV34.ComSequence
''' <summary>
''' Runs one change of authentication mode as an IComExecutable. The caller sets Parent and
''' DeviceManagementInfo, calls Execute, then reads ExecuteResult, Device and the error properties.
''' </summary>
Public Class CChangeAuthModeWriteSequence
    Inherits DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence.CSdkSequence
    Implements DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence.IComExecutable

    ''' <summary>
    ''' Declared alongside the interface events. Progress in this class is reported through
    ''' NextProgress.
    ''' </summary>
    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' Signature used with Control.Invoke so that ParentEnable runs on the thread that owns the
    ''' parent form.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
    ''' <summary>
    ''' Device handed back through the Device property. Execute starts it as a copy of the target
    ''' and, on success, overwrites its data sections with the refreshed values.
    ''' </summary>
    Private m_ResultDevice As CDevice
    ''' <summary>
    ''' Key that SaveWithCryptoTo uses to encrypt the restore backup written before any setting is
    ''' changed.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Outcome of the last Execute. It is exposed through ExecuteResult and holds the return value
    ''' of WriteDeviceInfo.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Form used as owner for the audit log message boxes, and disabled or enabled around them. It
    ''' must be set before Execute whenever the audit log can be full or near full.
    ''' </summary>
    Private m_Parent As Form
    ''' <summary>
    ''' Raised with False before a blocking warning dialog and with True after it, so a listener can
    ''' pause its progress display.
    ''' </summary>
    Public Event PauseProgress(ByVal start As Boolean) Implements ComSequence.IComExecutable.PauseProgress
    ''' <summary>
    ''' Raised once at the end of Execute, whether the write succeeded or failed.
    ''' </summary>
    Public Event TakEnd() Implements ComSequence.IComExecutable.TakEnd
    ''' <summary>
    ''' Carries absolute percentages: 10 at the start of Execute, 20 to 98 inside WriteDeviceInfo,
    ''' and 100 when it returns.
    ''' </summary>
    Public Event NextProgress(ByVal percentage As Double) Implements ComSequence.IComExecutable.NextProgress
    'Begin #I0061
    'User chages authentication mode in user authentication mode.


    Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        ' The base receives the log and data folders. The data folder is later combined with the
        ' backup file name to give the restore file path.
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
    End Sub


    'End #I0061
    Public Sub Execute() Implements ComSequence.IComExecutable.Execute
        ' Processes pending window messages before the long blocking sequence begins.
        Application.DoEvents()
        RaiseEvent NextProgress(10)

        If m_targetDevice Is Nothing Then

            m_ExecuteResult = False
        End If
        ' The result device starts as a full copy of the target, so on failure the caller still
        ' gets the unmodified input data.
        m_ResultDevice = m_targetDevice.Copy

        m_LastError = ESDKLIBERROR.NO_ERROR

        ' Snapshot of the device's data before the write. WriteDeviceInfo compares the device's
        ' authentication data against it to detect a concurrent change, and Execute rebuilds the
        ' result from it.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
        ' Snapshot of the edited target settings. WriteDeviceInfo copies it back into the target's
        ' DeviceData just before writing, so the writes use exactly these values.
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy
        'BEGIN:Read Identificationで取得したバックアップデータと、NVMデータの中身が一致している必要があるため、
        m_ExecuteResult = WriteDeviceInfo()
        RaiseEvent NextProgress(100)

        ' On success, the result keeps the pre-write snapshot for its untouched sections.
        ' Authentication, boxes, address and admin settings are overlaid from DeviceDataB02 as
        ' WriteDeviceInfo left it after reading back, and DeviceDataB02 is then made equal to
        ' DeviceData.
        If m_ExecuteResult = True Then
            'Restore everything.
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
            m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
        End If
        RaiseEvent TakEnd()
    End Sub
    'End #I0061

    Public Function WriteDeviceInfo() As Boolean
        ' Holds the outcome of each write step. Every failure sets LastError and returns, and the
        ' Finally block reads LastError to choose the cleanup logging.
        Dim ret As Boolean

        Dim eALStatus As EAuditLogStatus
        ' Stays empty until the backup path is built. The Finally block uses an empty value to
        ' tell that no restore information should be recorded.
        Dim sRestoreBackupFileName As String = ""

        LastError = ESDKLIBERROR.NO_ERROR

        Dim myDataContainer As CCommonBackupContainer
        RaiseEvent NextProgress(20)
        Me.myLogger.LogHeader(DRADEVIO.bt.psa.v4.SdkLibV34.Logger.CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

        ' These two checks return before the Try, so the Finally cleanup (unlock, logout, logger
        ' footer) does not run for them.
        If Connect(m_DeviceManagementInfo) = False Then
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If

        RaiseEvent NextProgress(30)

        If Login() = False Then
            LastError = ESDKLIBERROR.LOGIN
            Return False
        End If

        ' Optional pause after login. The same wait is repeated after unlocking and after logout
        ' in the Finally block.
        If AFTER_LOGIN_WAIT <> 0 Then
            Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        Try
            ' From here on, every Return passes through the Finally block, which unlocks the
            ' device, logs out and writes the log footer.
            If GetDeviceInfo_SupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            If EnterDeviceLock() = False Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            ' Audit Log check
            If GetAuditLogStatus(eALStatus) = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            Dim oMessageBox As CMessageBox

            ' A full audit log aborts the change after an error box. A near-full log asks the
            ' user, and a No answer aborts with USER_CANCEL.
            If eALStatus = EAuditLogStatus.Full Then
                oMessageBox = New CMessageBox()
                progressResume()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            ElseIf eALStatus = EAuditLogStatus.NearFull Then
                oMessageBox = New CMessageBox()
                ' Raises PauseProgress and disables the parent form while the Yes/No warning is
                ' shown, then re-enables it on both answers.
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            End If
            RaiseEvent NextProgress(40)

            If GetAdminDataCommon() = False Then
                Return False
            End If

            If GetAuthData() = False Then
                Return False
            End If

            ' The check passes only when DeviceDataB02.Authentication still equals the snapshot
            ' taken in Execute after GetAdminDataCommon and GetAuthData have run. Any difference
            ' aborts with CONFLICT_AUTHMODE_CHANGE before anything is written.
            If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If

            '1011413 Security Hight treatment
            If Not (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security)) Then
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If

            'BEGIN Check Market Area
            If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If
            'END Check Market Area

            RaiseEvent NextProgress(50)

            'Save for restore.
            sRestoreBackupFileName = Me.m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.SYSTEM)
            myDataContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.SYSTEM)
            ' Encrypted backup of the target device taken before any write. On a later error its
            ' file name is recorded in SuperRestoreInfo, and after all writes succeed the file is
            ' deleted.
            Dim blnRes As Boolean = CBackupDataFactory.SaveWithCryptoTo(myDataContainer, sRestoreBackupFileName, Me.m_CryptoKey)
            If blnRes = False Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If

            ' Puts the edited target settings back into DeviceData so that every write below sends
            ' exactly the values copied in Execute.
            Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy

            RaiseEvent NextProgress(60)
            '1. Auth Management
            'If old mode is Server Type,
            ret = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                ret = False
            End If
            '-- Change Box Type to public

            If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If
            'NVM
            '1013269
            DRADEVIO.bt.psa.v4.SdkLibV34.Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

            ret = WriteAuthentication()

            If ret = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            '-- If old mode is TrackModeOn. 
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                '-- Delete All Track.
                ret = DeleteTrackAll()

                If ret = False Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            '-- If old mode is UserAuthOn. 
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                '-- Delete All User.
                ret = DeleteUserAll()

                If ret = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If
            '-- Rebuild Track and User
            '   Track Renumbered from 1 to target.Auth.Track.Count.
            '   InnerSaveArea is refreshed.
            Dim oTrackIDLinkTable As System.Collections.Hashtable = New System.Collections.Hashtable

            ' Tracks are re-registered only when track management is on in both the device and the
            ' target. In any other combination the track collection is not written.
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then


                    ' Renumbering must come before convertTrackData and registration so that the
                    ' IDs sent and the counters set agree. Example: IDs 5, 9, 12 become 1, 2, 3.
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)

                    convertTrackData(m_targetDevice)

                    '-- Set All Track.
                    ret = Me.RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)

                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    '-- Set Track Count.
                    ret = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)

                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If
            End If

            '-- If old mode is UserAuthOn. 
            '   User is Set From 1 to xx
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                    '   Link User-Trak is handled as following.
                    '   If TRACK setting is exist in device, link is kept. but not link is clear.
                    If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True) Then
                        '-- If TRACK setting is Exist, Link Track-User is OK
                        '   But Track ID is renumbered, so Update Link.
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                    Else
                        '   If TRACK Setting not exist, Link Should be cleared.
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                    End If
                    ' Users are numbered 1 to Count in collection order before registration, and
                    ' the counter records are updated to match.
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)
                    RaiseEvent NextProgress(80)

                    '-- Set user Auth for device include AuthenData.
                    ret = Me.RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection)

                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    '-- Set User Count.
                    ret = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)

                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If
                    '1000996 PSWC-Biometric
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        '   Set User Auth Data var line sequence.
                        ret = Me.WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)

                        If ret = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    ' For server-type authentication, the overload that maps each box's server
                    ' name to a server index is used. Otherwise every private box is assigned to
                    ' server index 1.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        ret = Me.ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    Else
                        ret = Me.ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                    End If

                    If ret = False Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    ret = Me.WritePublicUser()
                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
            End If
            ' When a simple track mode is set in the target, group boxes are handed back from
            ' Public to their tracks.
            If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                ret = Me.ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                If ret = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If
            RaiseEvent NextProgress(90)
            ' Every write has succeeded at this point, so the restore backup is no longer needed.
            ' If a later read-back fails, its file name is still recorded in SuperRestoreInfo but
            ' the file itself is gone.
            System.IO.File.Delete(sRestoreBackupFileName)
            '-- Refresh Auth Data.
            ret = GetAuthData()

            If ret = False Then
                Return False
            End If

            '-- GetAddressData
            If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True Then
                ret = GetAddressData()
                If ret = False Then
                    Return False
                End If
            End If

            '-- Get Admin Data.
            If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.SystemSetting) = True Then
                ret = GetAdminData()
                If ret = False Then
                    Return False
                End If
            End If

            RaiseEvent NextProgress(98)
            '-- Get Box Data.
            ret = GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))
            If ret = False Then
                Return False
            End If

            '1027493
            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

            'Update Auth Name of Address.
            'If ChangePersonalAuth logged in address.
            If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True Then
                ' Box names in the abbreviation and program key entries are refreshed from the new
                ' box list, because box owners and names may have changed.
                DRADEVIO.bt.psa.v4.SdkLibV34.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                DRADEVIO.bt.psa.v4.SdkLibV34.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            Try
                ' Restore information is recorded only when an error is set and a backup path was
                ' built. Conflict errors are logged as ConflictData, and any other error fetches
                ' the last API error.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    'For Auth Setting Restore(Only backup file created)
                    If sRestoreBackupFileName.Equals("") = False Then
                        Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim oFile As New FileInfo(sRestoreBackupFileName)
                        Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFile.Name
                    End If
                    Select Case LastError
                        Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_MARKETAREA
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_AUTHDATA
                            log("ConflictData", False)
                        Case Else
                            GetLastOpenApiError()
                    End Select
                End If
                ' Unlock, status read and logout run on both success and failure. Any exception
                ' during cleanup is swallowed so it cannot replace the result.
                ExitDeviceLock()
                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                GetDeviceStatus()
                Logout()

                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    Me.myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV34.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    Me.myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV34.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If

                ' The logger is closed here, so LogFileName still works afterwards but nothing
                ' more is written to the log.
                Me.myLogger.Close()
            Catch ex As Exception
            End Try
        End Try

        Return False
    End Function

#Region "Utility Functions for Sequence"
    'End #I0461


    Private Sub convertTrackData(ByVal device As CDevice)
        ' Track data is converted only when switching between the Password and Account simple
        ' track modes. Any other pair returns with the tracks unchanged.
        Dim oldTrackMode As Boolean = False
        Dim oldTrackSimple As CAuthSetting.ETrackModeSimple
        Dim newTrackSimple As CAuthSetting.ETrackModeSimple
        oldTrackSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        newTrackSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
        If oldTrackSimple = CAuthSetting.ETrackModeSimple.Password AndAlso _
           newTrackSimple = CAuthSetting.ETrackModeSimple.Account Then
            oldTrackMode = True
        ElseIf oldTrackSimple = CAuthSetting.ETrackModeSimple.Account AndAlso _
           newTrackSimple = CAuthSetting.ETrackModeSimple.Password Then
            oldTrackMode = True
        Else
            Return
        End If


        ' For Password mode the password becomes the track name and the info is cleared. Example:
        ' name "Sales", password "1234" becomes name "1234", info "". For Account mode the name is
        ' copied into both password and info.
        Dim newCol As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        For i As Integer = 0 To newCol.Count - 1
            If newTrackSimple = CAuthSetting.ETrackModeSimple.Password Then
                newCol(i).TrackSetting.TrackName = newCol(i).TrackSetting.TrackPassword
                newCol(i).TrackSetting.TrackInfo = ""
            Else
                newCol(i).TrackSetting.TrackPassword = newCol(i).TrackSetting.TrackName
                newCol(i).TrackSetting.TrackInfo = newCol(i).TrackSetting.TrackName
            End If
        Next
    End Sub


    ''' <summary>
    ''' Sends one owner-change request for each Private box, using the user name the box was created
    ''' by, server index 1 and track 1. It stops at the first non-ACK reply, and m_Fault then holds
    ''' that fault. Returns True when the list has no private boxes.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection) As Boolean

        Dim iRes As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim bRet As Boolean = True
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    Dim sReq As String
                    Dim sRes As String
                    sReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), oBoxInfo.BoxID)

                    ' The auth key is masked before logging. The reply is logged as received.
                    Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", MaskAuthKey(sReq))
                    sRes = Me.m_Req.Request("AppReqChangeUserBoxOwner", iRes, iTimeOut, sReq)
                    Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", sRes)
                    Me.m_Response = sRes
                    ' A reply that is not an ACK stops the loop, and the remaining boxes keep
                    ' their current owner.
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(sRes, m_MessageNamespace) = False Then
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        bRet = False
                        log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                        Exit For
                    Else
                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                    End If
                End If
            Next
        Catch ex As Exception
            bRet = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try
        Return bRet

    End Function


    '1000941 Box change Owner BEGIN
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

        Dim iRes As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim bRet As Boolean = True
        Dim sServerIndex As Short
        Dim oServerNameHash As Hashtable = New Hashtable
        Try

            ' Builds a map from server name to server index for entered servers only. A repeated
            ' name keeps the last index. Example: S1 with index 1 and S2 with index 3 gives a box
            ' on S2 the ServerIndex 3.
            For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                If oAuthenticationServerInfo.IsEntry Then
                    oServerNameHash(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                End If
            Next

            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                If oServerNameHash.Contains(oBoxInfo.ServerName) Then
                    sServerIndex = Convert.ToInt16(oServerNameHash(oBoxInfo.ServerName))
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim sReq As String
                        Dim sRes As String
                        sReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>{3}</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), sServerIndex.ToString, oBoxInfo.BoxID)

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_In", MaskAuthKey(sReq))
                        sRes = Me.m_Req.Request("AppReqChangeUserBoxOwner", iRes, iTimeOut, sReq)
                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_Out", sRes)
                        Me.m_Response = sRes
                        If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(sRes, m_MessageNamespace) = False Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            bRet = False
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            Exit For
                        Else
                            log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            bRet = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try
        Return bRet

    End Function
    'BEGIN #I0641
    '1000941 Box change Owner END

    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

        Dim iRes As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim bRet As Boolean = True
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    Dim sReq As String
                    Dim sRes As String
                    sReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oBoxInfo.TrackID, oBoxInfo.TrackID, oBoxInfo.BoxID)

                    Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", MaskAuthKey(sReq))
                    sRes = Me.m_Req.Request("AppReqChangeUserBoxOwner", iRes, iTimeOut, sReq)
                    Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", sRes)
                    Me.m_Response = sRes
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(sRes, m_MessageNamespace) = False Then
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        bRet = False
                        log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                        Exit For
                    Else
                        log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                    End If
                End If
            Next
        Catch ex As Exception
            bRet = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try
        Return bRet


    End Function

    ''' <summary>
    ''' Hands every Private or Group box to the Public owner. Private boxes use track 1 and group
    ''' boxes keep their own TrackID. Other boxes are not touched, and the loop stops at the first
    ''' rejected request.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim iRes As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim bRet As Boolean = True
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim sReq As String
                        Dim sRes As String
                        Dim trackId As String
                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            'BEGIN 1013269
                            trackId = "1"
                        Else
                            trackId = oBoxInfo.TrackID
                        End If
                    sReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, trackId, oBoxInfo.BoxID)
                    Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", MaskAuthKey(sReq))
                        sRes = Me.m_Req.Request("AppReqChangeUserBoxOwner", iRes, iTimeOut, sReq)
                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", sRes)
                        Me.m_Response = sRes
                        If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(sRes, m_MessageNamespace) = False Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            bRet = False
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As Exception
                bRet = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return bRet
    End Function
    'End #I0641

    Private Function MaskAuthKey(ByVal sXml As String) As String
        If sXml Is Nothing OrElse String.IsNullOrEmpty(m_AuthKey) Then
            Return sXml
        End If
        Return sXml.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>")
    End Function


    ''' <summary>
    ''' Assigns IDs 1 to Count in collection order to both the setting and the counter. Each track
    ''' is marked Modified, and the table maps old ID to new. A repeated old ID keeps the last new
    ''' one.
    ''' </summary>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As System.Collections.Hashtable)
        For i As Integer = 0 To oTrackInfoCollection.Count - 1
            Dim beforeID As String = oTrackInfoCollection(i).TrackSetting.TrackID
            Dim afterID As String = (i + 1).ToString
            oTrackInfoCollection(i).TrackSetting.TrackID = afterID
            oTrackInfoCollection(i).TrackCounter.TrackID = afterID
            oTrackInfoCollection(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            oTrackIDLinkTable(beforeID) = afterID
        Next
    End Sub

    ''' <summary>
    ''' Empty, Nothing or unmapped track IDs are left unchanged. Mapped IDs are replaced by their
    ''' renumbered value.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            Dim beforeTrackID As String = oUserInfoCollection(i).AuthUserSetting.TrackID
            If beforeTrackID IsNot Nothing AndAlso beforeTrackID.Equals("") = False Then
                If oLinkHash.ContainsKey(beforeTrackID) Then
                    oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(beforeTrackID))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Blanks both the track ID and the track name of every user. The table is not consulted.
    ''' </summary>
    Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            oUserInfoCollection(i).AuthUserSetting.TrackID = ""
            oUserInfoCollection(i).AuthUserSetting.TrackName = ""
        Next
    End Sub

    ''' <summary>
    ''' Numbering follows collection order, so the registered order decides each user's AuthNo.
    ''' Example: the third user gets "3".
    ''' </summary>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            Dim afterID As String = (i + 1).ToString
            oUserInfoCollection(i).AuthUserSetting.AuthNo = afterID
            oUserInfoCollection(i).AuthCounter.AuthNo = afterID
            oUserInfoCollection(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Returns the copy built by Execute. Before Execute runs it is Nothing unless a caller has set
    ''' it.
    ''' </summary>
    Public Property Device() As DataObjectV34.CDevice Implements IComExecutable.Device
        Get
            Return Me.m_ResultDevice
        End Get
        Set(ByVal Value As DataObjectV34.CDevice)
            m_ResultDevice = Value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return Me.m_ExecuteResult
        End Get
    End Property

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return Me.m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the last fault code as an integer through CInt, and stores an integer back as its
    ''' string form.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when no fault has been recorded.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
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
    ''' True when any of the system setting, authentication or address functions is set to load and
    ''' its load option is FromDevice.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.SystemSetting) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
            Return True
        End If
        Return False
    End Function

    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
        ' The function's load configuration must be enabled and its load option must be
        ' FromDevice.
        Dim oLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If oLoadConfig.DoLoad AndAlso oLoadConfig.LoadOption = CEnumDefine.ELoadOption.FromDevice Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The event is raised first and the parent form is then disabled on its own thread through
    ''' Invoke.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
    End Sub

    ''' <summary>
    ''' Reverses progressSuspend in the opposite order: the form is re-enabled first, then progress
    ''' is resumed.
    ''' </summary>
    Private Sub progressResume()
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property

    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub
End Class
End Namespace
