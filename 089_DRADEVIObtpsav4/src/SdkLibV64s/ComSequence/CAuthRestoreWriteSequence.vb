' Restores a device's authentication data (user and track records, their counters, authentication
' settings, card or biometric user data, public user, operation level) from a loaded device object
' over one connected, logged-in and device-locked session. Execute prepares copies of the target
' device, optionally resetting counters and building a variant whose user and track authentication
' types are "None", then calls WriteDeviceInfo. WriteDeviceInfo checks the audit log and settings
' for conflicts, saves an encrypted backup, moves group and private boxes to the public owner,
' rewrites settings, deletes and re-registers tracks and users, then reads the device data back.
' On success Execute assembles m_ResultDevice from the data read back, and every run ends by
' raising TakEnd; NextProgress reports percentages from 10 to 100 along the way.
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace SdkLibV64s.ComSequence
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Device object handed back through the Device property; Execute first sets it to a copy
        ''' of the target and, only when the write succeeds, overwrites its data sections with what
        ''' was read back from the device.
        ''' </summary>
        Private m_ResultDevice As DataObjectV64s.CDevice
        ''' <summary>
        ''' Copy of the target whose user authentication type and track type are both "None";
        ''' WriteDeviceInfo writes it first, unless the target's auth type is "DeviceAndExtServer",
        ''' so the device passes through a no-authentication state before the real settings go in.
        ''' </summary>
        Private m_NoAuthDevice As DataObjectV64s.CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the authentication backup file is written before
        ''' anything on the device is deleted.
        ''' </summary>
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, Execute resets every user and track counter in the target data to defaults
        ''' before writing, so counts from the file are not restored.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, WriteDeviceInfo writes the refer-licence setting if it was modified, and
        ''' Execute copies that setting from the read-back data into the result.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Outcome of the last Execute, exposed by ExecuteResult; set False without any device
        ''' access when no target device was given.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Owner window for the audit-log full and near-full message boxes shown during
        ''' WriteDeviceInfo.
        ''' </summary>
        Private m_Parent As Form
        ''' <summary>
        ''' When True, the authentication-device setting is written to the device; when False, the
        ''' device's original setting is put back in the read data and card users may be filtered to
        ''' the card types the device already accepts.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        ''' <summary>
        ''' Stores the device to restore and the restore options; the data folder handed to the base
        ''' class is where the authentication backup file is written before data is deleted.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV64s.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                       ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, _
                       ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
            ' The base class receives the log and data folders; the log header, footer and XML
            ' logs written later go through its logger.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub
        ''' <summary>
        ''' Only meaningful after Execute, which replaces whatever was assigned here with a copy of
        ''' the target device.
        ''' </summary>
        Public Property Device() As DataObjectV64s.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV64s.CDevice)
                m_ResultDevice = value
            End Set
        End Property
        ''' <summary>
        ''' Must be set before Execute: it is passed to Connect, its HostAddress names the backup
        ''' file, IsLoadFunction decides whether address and admin data are reread, and on failure
        ''' its SuperRestoreInfo records the backup file name.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

#Region "Autharization Restore Sequence"

        ''' <summary>
        ''' Runs the whole restore synchronously on the calling thread and always ends by raising
        ''' TakEnd, whether it fails early, fails in the write or succeeds; callers read
        ''' ExecuteResult, LastErrorInfo and Device afterwards.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages be processed once before the long blocking sequence
            ' starts.
            System.Windows.Forms.Application.DoEvents()
            '全てのデバイスに対して、
            'カウンター削除（ユーザー、トラック）
            'Restore実行（認証データ）
            Dim tempTrackList As DataObjectV64s.Device.UserAuth.CTrackInfoCollection
            Dim tempUserList As DataObjectV64s.Device.UserAuth.CUserInfoCollection
            Dim UserInfo As DataObjectV64s.Device.UserAuth.CUserInfo
            Dim TrackInfo As DataObjectV64s.Device.UserAuth.CTrackInfo
            ' First progress step; WriteDeviceInfo continues from 20 and Execute finishes at 100.
            RaiseEvent NextProgress(CDbl(10))
            ' Without a target device nothing is connected or written; TakEnd is still raised so a
            ' listener waiting for completion is released.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            '1. 読み込んだファイルから、カウンターを削除
            If Not m_CanRestoreAuthCounter Then
                ' Local alias for the authentication section being edited; the collections rebuilt
                ' below are assigned back to it.
                Dim tempAuthentication As DataObjectV64s.Device.CAuthentication = m_targetDevice.DeviceData.Authentication
                tempUserList = New DataObjectV64s.Device.UserAuth.CUserInfoCollection
                ' SetDefault wipes the counter, so AuthNo and UserType are saved first and written
                ' back, keeping each cleared counter attached to its own user; for example a user
                ' with AuthNo "5" keeps "5" but loses its counts.
                For Each UserInfo In tempAuthentication.UserCollection
                    Dim tempAuthNo As String = UserInfo.AuthCounter.AuthNo
                    Dim tempUserType As String = UserInfo.AuthCounter.UserType

                    UserInfo.AuthCounter.SetDefault()
                    UserInfo.AuthCounter.AuthNo = tempAuthNo
                    UserInfo.AuthCounter.UserType = tempUserType
                    tempUserList.Add(UserInfo)
                Next
                ' When the authentication data has no users, the rebuilt list is empty and the
                ' original collection is left untouched.
                If 0 < tempUserList.Count Then
                    tempAuthentication.UserCollection = tempUserList.Copy
                End If

                ' Same reset for track counters: TrackID and TrackType survive SetDefault,
                ' everything else returns to defaults.
                tempTrackList = New DataObjectV64s.Device.UserAuth.CTrackInfoCollection
                For Each TrackInfo In tempAuthentication.TrackCollection
                    Dim tempTrackID As String = TrackInfo.TrackCounter.TrackID
                    Dim tempTrackType As String = TrackInfo.TrackCounter.TrackType

                    TrackInfo.TrackCounter.SetDefault()
                    TrackInfo.TrackCounter.TrackID = tempTrackID
                    TrackInfo.TrackCounter.TrackType = tempTrackType
                    tempTrackList.Add(TrackInfo)
                Next
                ' As with users, an empty track list leaves the original track collection in
                ' place.
                If 0 < tempTrackList.Count Then
                    tempAuthentication.TrackCollection = tempTrackList.Copy
                End If

                tempAuthentication = Nothing
            End If

            ' Taken before the write so Device returns the target's contents even when the write
            ' fails and the success branch below is skipped.
            m_ResultDevice = m_targetDevice.Copy
            ' Starts the run with no error so the success branch and the Finally block in
            ' WriteDeviceInfo judge only errors from this run.
            m_LastError = ESDKLIBERROR.NO_ERROR

            ' Snapshot of the device-read data before the session; WriteDeviceInfo compares its
            ' authentication section with the data read in the session, and on success it is the
            ' base of the result.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            ' The data to restore, frozen here; WriteDeviceInfo copies it back into the target's
            ' DeviceData so changes made by earlier calls are discarded before writing.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            ' Independent copy so switching its auth and track types to "None" does not touch the
            ' target's data.
            m_NoAuthDevice = m_targetDevice.Copy
            ' Alias to the copy's authentication setting; only AuthType and TrackType are changed,
            ' the rest keeps the values to restore.
            Dim tempNoAuthAindSetting As DataObjectV64s.Device.UserAuth.CAuthSetting = m_NoAuthDevice.DeviceData.Authentication.AuthSetting
            tempNoAuthAindSetting.AuthMode.AuthType = "None"
            tempNoAuthAindSetting.TrackMode.TrackType = "None"
            tempNoAuthAindSetting = Nothing
            'Restore実行（認証データ）
            m_ExecuteResult = WriteDeviceInfo()
            ' Reported whether or not the write succeeded.
            RaiseEvent NextProgress(CDbl(100))
            ' On success the result starts from the pre-session snapshot, then its authentication,
            ' box, address and admin sections are replaced with the target's DeviceDataB02 as it
            ' stands after WriteDeviceInfo read the device data back.
            If m_ExecuteResult Then
                ' DeviceDataB01 receives the pre-session snapshot, separately from DeviceData,
                ' which is rebuilt from the same snapshot on the next line.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                ' Each section is copied so the result does not share objects with the target
                ' device.
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                ' Copied again from DeviceDataB02 on its own after the whole admin-setting
                ' section.
                m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                ' The refer-licence setting is copied only when its restore was requested.
                If m_CanRestoreReferLicence Then
                    m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                End If
                m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy
                ' Ends with DeviceData and DeviceDataB02 of the result holding equal copies.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If
            ' Raised last, after ExecuteResult and the result device are final.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' False until Execute completes a successful write; also False when no target device was
        ''' given.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Error code of the last run; NO_ERROR after success, otherwise the step that failed, for
        ''' example CONNECT, LOGIN, DEVICE_LOCK or a CONFLICT value.
        ''' </summary>
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' The fault code is held as a string and converted with CInt, which throws
        ''' InvalidCastException when it is not numeric; the setter stores the number's string form.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Detail text of the last API error, stored in m_LastErrorApi.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal value As String)
                m_LastErrorApi = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string when no logger exists, otherwise the logger's file name.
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
        ''' Carries completion percentages: 10, 20, 30, 40, 50, 60, 70, 80, 90, 98 and 100 in the
        ''' order they are reached; 70 and 80 are sent only when track management and user
        ''' authentication are on.
        ''' </summary>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' Window used as owner of the dialogs raised during the audit-log check.
        ''' </summary>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Raised with True just before a modal message box and with False after it closes, so a
        ''' progress display can stop while the user decides.
        ''' </summary>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' Signals that Execute has finished; raised once per Execute call.
        ''' </summary>
        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Performs the device session: connect, login, support-function read, device lock,
        ''' audit-log check, reading current data, conflict checks, backup, writes, deletions,
        ''' re-registration and final reread. Returns True only if every step succeeds; each failure
        ''' sets LastError to the failing step and returns False. Once inside the Try, every return
        ''' passes through Finally, which unlocks, logs out, writes the log footer and closes the
        ''' log.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim Result As Boolean
            Dim UserFileName As String = ""
            Dim BackupContainer As BackupV64s.CCommonBackupContainer
            ' Default result; the function also returns False when the Try body throws, because
            ' nothing assigns a return value on that path.
            Result = False

            ' Cleared so the Finally block sees only errors from this session.
            LastError = ESDKLIBERROR.NO_ERROR

            Dim bTakeValue As Boolean

            Dim orgAuthDevice As DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting
            Dim orgDeviceAuthMethod As String
            Dim orgCardAuthMethod As DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList
            Dim orgIsAllowIPFilterSetting As Boolean
            ' These locals capture device settings read during the session, before DeviceData is
            ' reset and written, so the originals can be put back or compared later.
            RaiseEvent NextProgress(20)

            ' Opens the log section for this run; every exit below writes a matching footer and
            ' closes the log.
            myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            ' Connect, login and support-function failures return before the Try, so each writes
            ' the error footer and closes the log itself; the last one also logs out.
            If Not Connect(m_DeviceManagementInfo) Then
                ' Connection failed, so no logout is needed, only the error footer and closing the
                ' log.
                LastError = ESDKLIBERROR.CONNECT
                myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            RaiseEvent NextProgress(30)
            ' Login failure ends the same way as a connect failure; there is no session to log out
            ' of.
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If
            ' Optional pause in milliseconds after login; zero skips it.
            If AFTER_LOGIN_WAIT <> 0 Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' Login has succeeded here, so this failure logs out before closing the log.
            If Not GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            ' From here on the Finally block handles unlock, logout, error-detail capture, footer
            ' and log close for every exit, so the returns inside need only set LastError.
            Try
                '削除されるデータの退避作業
                '   認証Restore時は、ゲストユーザーも退避する
                '   ユーザーデータ：ユーザー権限設定、ユーザー、カードデータ、ユーザーカウンター
                '   トラックデータ
                '   ※削除処理は適時挿入する

                If Not EnterDeviceLock() Then
                    ' Lock failure aborts before any data is read or changed.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                ' Audit-log state decides whether the restore may go on: Full aborts, NearFull
                ' asks the user, anything else continues.
                Dim Status As EAuditLogStatus
                ' A failed status read is reported as GET_SUPPORTFUNCTION.
                If Not GetAuditLogStatus(Status) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' With a full audit log the restore is refused after an error dialog; the code
                ' recorded is GET_SUPPORTFUNCTION.
                If Status = EAuditLogStatus.Full Then
                    Dim msg As New Gui.Utility.CMessageBox
                    ' Progress is paused around the modal dialog and resumed after it.
                    RaiseEvent PauseProgress(True)
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' With a nearly full log the user chooses: No stops with USER_CANCEL, Yes resumes
                ' progress and continues.
                If Status = EAuditLogStatus.NearFull Then
                    Dim msg As New Gui.Utility.CMessageBox
                    RaiseEvent PauseProgress(True)
                    If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(False)
                End If
                RaiseEvent NextProgress(40)

                ' Reads the device's current admin data and then its authentication data; failures
                ' here return without assigning LastError in this method.
                If Not GetAdminDataCommon() Then
                    Return False
                End If
                If Not GetAuthData() Then
                    Return False
                End If

                ' Authentication data read from the device must equal the snapshot taken in
                ' Execute; a difference means the device changed since loading and the restore
                ' stops with CONFLICT_AUTHMODE_CHANGE.
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Copy of the device's current authentication-device setting, put back later when
                ' m_CanRestoreAuthDevice is False.
                orgAuthDevice = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                orgDeviceAuthMethod = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod


                ' Left as Nothing unless the device currently uses card authentication; CnvCard is
                ' only reached when the original method is "CardAuth", so it always receives a
                ' list.
                orgCardAuthMethod = Nothing
                If orgDeviceAuthMethod = "CardAuth" Then
                    orgCardAuthMethod = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                ' The device's security level and password agreement must match the data to
                ' restore; either difference stops with CONFLICT_SECURITY_MODE.
                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    If Not .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
                       Not .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                ' The device's market area must equal the one in the data to restore, otherwise
                ' CONFLICT_MARKETAREA.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' Captured before any write and passed to both WriteAuthentication calls below.
                orgIsAllowIPFilterSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                RaiseEvent NextProgress(50)

                ' Reloads the data to restore from the frozen copy, discarding changes made to the
                ' target's DeviceData by the reads above.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)

                ' Set True, then False when the device's authentication mode is a server type.
                bTakeValue = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    bTakeValue = False
                End If
                'TrackのBackupファイル取得
                UserFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & BackupV64s.CBackupConst.GetBackupFileName( _
                    m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV64s.CBackupConst.EFunctionType.Authentication)
                'Track/Userのバックアップファイル作成
                BackupContainer = BackupV64s.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, BackupV64s.CBackupConst.EFunctionType.Authentication)
                ' The backup file name comes from the host address with ':' replaced by '_' so it
                ' is a valid Windows file name; once the name is set, a later failure makes the
                ' Finally block record this file for a full restore.
                Result = BackupV64s.CBackupDataFactory.SaveWithCryptoTo(BackupContainer, UserFileName, m_CryptoKey)
                If Not Result Then
                    ' Without a saved backup nothing is deleted or written.
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                '上記退避情報を元にしてデータを削除する。
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                '削除対象userの所有ボックスを”public"に書き換える
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If
                '3. Force Securityをimplementする
                Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, _
                                                                      m_targetDevice.DeviceData.Authentication.AuthSetting)
                ' For every auth type other than "DeviceAndExtServer", the no-authentication copy
                ' is written first so the device resets to defaults before the real settings go
                ' in.
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    'DeviceAndExtServer以外の場合にはUserAuth Off Trackカウンター一括削除してデフォルトに戻した上で復元を行う
                    Result = WriteAuthentication(m_NoAuthDevice, orgIsAllowIPFilterSetting)
                    If Not Result Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    ' After the intermediate write, DeviceDataB02 is replaced with a copy of the
                    ' data to restore.
                    m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy
                End If
                ' Writes the authentication settings to restore, with the IP filter flag read
                ' before any change.
                Result = WriteAuthentication(m_targetDevice, orgIsAllowIPFilterSetting)
                If Not Result Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' Tracks, with their counters, are deleted only when the settings to restore have
                ' track management on.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    Result = DeleteTrackAll(False)
                    '5. トラックデータの削除（カウンターデータの削除を含む）を行う。
                    If Not Result Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If


                '6. ユーザーでの認証方式の場合に限る。
                '7. 全てのユーザーデータ、及び権限の削除を消去する。
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Users are deleted only when user authentication is on in the settings to
                    ' restore.
                    Result = DeleteUserAll(False)
                    If Not Result Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '-------------------------------------------------------------------------
                'ここから書き込み処理
                '   基本的には退避した内容を書き込みする
                '   トラック          RegistCounterSetting()
                '   ユーザー設定          RegistAuthSetting

                '退避したデータを元に復元する
                Dim UserIDPassword As New Hashtable

                'トラックが有効な場合
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'トラック情報設定
                    Result = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    ' Tracks are registered from the restore data before their counters, since the
                    ' counters follow the tracks.
                    If Not Result Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    ' Sent only on the track branch.
                    RaiseEvent NextProgress(70)

                    ' Writes the track counters, which were reset in Execute when counter restore
                    ' was not requested.
                    Result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not Result Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                'ユーザー認証が有効な場合
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Clears card and biometric data that does not fit the device's authentication
                    ' type before users are registered; its return value is not checked.
                    UserEditForRestore(m_targetDevice)

                    '-------------------------------------------------------------------------
                    'ユーザー設定(カード認証、手動設定等、すべてのユーザーに関わる設定が対象)


                    RaiseEvent NextProgress(80)

                    ' Registers users with the authentication mode to restore; SetUserCounter runs
                    ' after it.
                    Result = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)

                    If Not Result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    Result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not Result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If
                    ' Printer job store mode in the data to restore is switched off when the
                    ' restored method is "None", tracks are not tied to user authentication, and
                    ' the device currently has a method other than "None" with store mode on.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                       Not m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication AndAlso _
                       Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                    End If

                    ' The authentication-device setting is written only when requested; otherwise
                    ' the device's original setting is placed back in DeviceDataB02 so the branch
                    ' below tests the device's real method.
                    If m_CanRestoreAuthDevice Then
                        Result = WriteDevicePermanentSetting_AuthDevice()
                        If Not Result Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    Else
                        'デバイスを復元しない場合は戻す
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = orgAuthDevice.Copy
                    End If

                    ' Card and biometric user data are written according to the device's current
                    ' method; for any other method none is written.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        '新しいカードタイプかのチェックと、新しいカードタイプへの変換が必要
                        If Not m_CanRestoreAuthDevice Then
                            If orgDeviceAuthMethod = "CardAuth" Then
                                m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, orgCardAuthMethod)
                            End If
                        End If
                        ' Card or user data is written for the user list, with True as second
                        ' argument.
                        Result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True)
                        '(ユーザーデータ、カードデータ)
                        If Not Result Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        ' Biometric users go through a list built by
                        ' CreateBiometricRegiserUserList_Au102_Restore from the restore data, and
                        ' that list is written.
                        Dim registUserList As DataObjectV64s.Device.UserAuth.CUserInfoCollection = Nothing

                        registUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)

                        Result = WriteUserAuthData(registUserList, True)

                        If Not Result Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                ' The refer-licence setting is written only when requested and modified; it is
                ' copied into DeviceDataB02 first.
                If m_CanRestoreReferLicence Then
                    If isModifiedReferLicenceSetting() Then
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                        If Not WriteDevicePermanentSetting_ReferLicence() Then
                            LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                            Return False
                        End If
                    End If
                End If

                ' When public access is on in the settings to restore, the public user is built
                ' from the target device and written; a failure is reported as SET_AUTHSETTING.
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    Dim publicUser As DataObjectV64s.Device.UserAuth.CUserInfo = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                    Result = WritePublicUser(publicUser)
                    If Not Result Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                '-------------------------------------------------------------------------
                If Not WriteOperationLevelSetting() Then
                    ' A failure writing the operation level is reported as GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)
                ' The backup is deleted only after every write succeeded; on any earlier failure
                ' it stays on disk and Finally records its name.
                System.IO.File.Delete(UserFileName)


                ' Rereads the authentication data after the writes; the success path of Execute
                ' builds the result from the data read here.
                Result = GetAuthData()
                If Not Result Then
                    Return False
                End If

                'AddressBookを取得する
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.LoadAddress) Then
                    ' Address and admin data are reread only when their load functions are enabled
                    ' in DeviceManagementInfo.
                    Result = GetAddressData()
                    If Not Result Then
                        Return False
                    End If
                End If

                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.LoadAdmin) Then
                    Result = GetAdminData()
                    If Not Result Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98)
                ' Reads box data up to the configured maximum number of user boxes;
                ' Convert.ToInt32 turns the configured value into the count.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If
                '2nd引数返却Deviceに値を設定する
                '認証情報
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                'AddressBookの復元に失敗していたらスルー
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.LoadAddress) Then
                    ' Box names in abbreviated and program-key addresses are refreshed from the
                    ' reread user box list before the address book is copied into the result.
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                ' Success; Finally still runs, finds NO_ERROR and writes the success footer.
                Return True
            Catch ex As Exception
                '本処理を終えるときは必ず最後にログアウトする
                '正常に終了した場合も異常終了した場合も必ずinpCloseResourceInfoを行う（ログアウト）
                '本処理を終えるときは、LogFooterに処理の終了時刻及び結果をCSV出力する
            Finally
                ' Cleanup runs in its own Try; an exception here is caught and dropped, so the
                ' result already returned stands.
                Try
                    '認証データを正常に取得できなかったら全面復旧ファイルに書き込む
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' UserFileName is still empty when the failure happened before the backup
                        ' name was built, for example at the lock, audit-log or conflict checks.
                        If Not UserFileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim backupFile As New System.IO.FileInfo(UserFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = backupFile.Name
                        End If

                        ' Conflict errors are logged as "ConflictData"; every other error fetches
                        ' the device API's error detail.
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
                                'エラーの場合、エラー内容を取得
                                GetLastOpenApiError()
                        End Select
                    End If

                    ' Runs on every exit from the Try, including the one where the lock was not
                    ' taken, followed by the optional wait.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' Device status is read, then the session is logged out, with the same
                    ' optional pauses around it as after login.
                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer reflects LastError, so success is logged only when no step set an
                    ' error code.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()

                Catch ex As Exception
                End Try

            End Try
        End Function
        ''' <summary>
        ''' Returns copies of the users whose device auth method is "CardAuth" and whose card type
        ''' is in the given enabled list; all other users are dropped. The enabled types are put
        ''' into a hashtable keyed by position and matched with ContainsValue. For example, with
        ''' enabled types Felica and Mifare, a Mifare card user is kept, a Hid card user is dropped,
        ''' and a user with a non-card method is dropped; an empty enabled list gives an empty
        ''' result.
        ''' </summary>
        Private Function CnvCard(ByVal _UserInfoCollection As DataObjectV64s.Device.UserAuth.CUserInfoCollection, ByVal EnableCardType As DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList) As DataObjectV64s.Device.UserAuth.CUserInfoCollection

            Dim _tmpUserList As New DataObjectV64s.Device.UserAuth.CUserInfoCollection
            Dim ht As New Hashtable
            For cnt As Integer = 0 To EnableCardType.Count - 1
                ht(cnt) = EnableCardType(cnt).CardType
            Next
            For userCount As Integer = 0 To _UserInfoCollection.Count - 1
                Dim aUser As DataObjectV64s.Device.UserAuth.CUserInfo = _UserInfoCollection(userCount)
                If aUser.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    If ht.ContainsValue(aUser.UserAuthData.CardType) Then
                        _tmpUserList.Add(aUser.Copy)
                    End If
                End If
            Next
            Return _tmpUserList
        End Function
        ''' <summary>
        ''' Sends one AppReqChangeUserBoxOwner request per box whose attribute is "Group" or
        ''' "Private", making the public user its owner; other boxes are skipped. Returns True when
        ''' every request is acknowledged, when the list is empty, or when failed boxes are skipped
        ''' because CanContinueBoxChange is set; it returns False on the first failure otherwise, or
        ''' on an exception.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV64s.Device.Box.CUserBoxList) As Boolean

            Dim result As Boolean

            ' Zero timeout and a 1000 progress time are passed to every request.
            Dim timeout As Integer = 0  '処理実行時間
            Dim progresstime As Integer = 1000   'プログレスの実行時間

            Dim reqmsg As String    '要求メッセージ
            Dim res As String       '応答メッセージ
            Dim i As Integer

            result = True

            Try
                For i = 0 To oUserBoxList.Count - 1
                    Dim uesrInfo As DataObjectV64s.Device.Box.CBoxInfo = oUserBoxList(i)
                    ' Only group and private boxes have an owner to move; "Or" evaluates both
                    ' comparisons.
                    If uesrInfo.ComInf.BoxAttribute.Attribute = "Group" Or uesrInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim trackID As String
                        ' Private boxes get track ID "1" for the public owner, group boxes keep
                        ' their own track ID.
                        If uesrInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            trackID = "1"
                        Else
                            trackID = uesrInfo.TrackID
                        End If
                        ' The request carries the session's AuthKey and LockKey, so it is valid
                        ' only while logged in and holding the device lock.
                        reqmsg = String.Format("<AppReqChangeUserBoxOwner>" _
                                                + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                + "<LockKey>{1}</LockKey>" _
                                                + "<NewOwnerInfo>" _
                                                + "<UserType>Public</UserType><UserName>Public</UserName>" _
                                                + "<ServerIndex>1</ServerIndex>" _
                                                + "<TrackID>{2}</TrackID>" _
                                                + "</NewOwnerInfo>" _
                                                + "<BoxInfo>" _
                                                + "<BoxID>{3}</BoxID>" _
                                                + "</BoxInfo>" _
                                                + "</AppReqChangeUserBoxOwner>", _
                                                   m_AuthKey, _
                                                   m_LockKey, _
                                                   trackID, _
                                                   uesrInfo.BoxID)
                        ' Request and response are both written to the XML log.
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", reqmsg)
                        res = m_Req.Request("AppReqChangeUserBoxOwner", timeout, progresstime, reqmsg)

                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", res)
                        ' The last raw response is kept in m_Response.
                        m_Response = res
                        '返却値によるエラーチェック
                        If Not Utility.CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, uesrInfo.BoxID, "Public")

                            ' CanContinueBoxChange decides between skipping a failed box and
                            ' stopping the loop with a False result.
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                result = False
                                Exit For
                            End If

                        End If
                        ' Reached only for acknowledged requests.
                        log("ChangeBoxTypeToPublic", True, uesrInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                ' Any exception, such as a malformed response, ends the loop with False and a log
                ' entry for the exception.
                result = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            '最終的な実行結果を返却する
            Return result
        End Function
        ''' <summary>
        ''' Declared for the IComExecutable interface.
        ''' </summary>
        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice
        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As DataObjectV64s.Device.UserAuth.CUserInfo, ByVal _CurrentDevice As DataObjectV64s.Device.CDeviceData) As Boolean
        End Function
        Private Function IsConflictCardAuth(ByVal _Device As DataObjectV64s.Device.CDeviceData, ByVal _CurrentDevice As DataObjectV64s.Device.CDeviceData) As Boolean
            IsConflictCardAuth = True
            Try
                ' The option values are compared case-insensitively, so "on" and "ON" both count
                ' as enabled.
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _
                    _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                    'カード認証デバイスだった場合、Card Typeが設定されているかチェック
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        Return True
                    End If

                    ' The card type set in the restore data picks which enabled flag of the
                    ' current device is checked; a disabled flag returns True.
                    Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        Case "FcfCampus"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                                Return True
                            End If
                        Case "FcfGeneral"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                                Return True
                            End If
                        Case "Felica"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                                Return True
                            End If
                        Case "Hid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                                Return True
                            End If
                        Case "LegicPid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                                Return True
                            End If
                        Case "Mifare"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                                Return True
                            End If
                        Case "MifarePid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                                Return True
                            End If
                        Case "Ssfc"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                                Return True
                            End If
                        Case "Multiple"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple Then
                                Return True
                            End If
                        Case "Android"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid Then
                                Return True
                            End If
                        ' Any card type not listed here counts as a conflict.
                        Case Else
                            Return True
                    End Select
                Else
                    ' A device with neither card option on counts as a conflict.
                    Return True
                End If
            Catch ex As Exception
                Return True
            End Try
        End Function
        Private Function IsConflictBioAuth(ByVal _Device As DataObjectV64s.Device.CDeviceData, ByVal _CurrentDevice As DataObjectV64s.Device.CDeviceData) As Boolean
            IsConflictBioAuth = True
            Try
                ' Only devices with the biometric option "ON", in any letter case, are examined
                ' further.
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                    '生体認証デバイスだった場合、生体認証タイプが設定されているかチェック
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        Return True
                    End If

                    ' The current device's biometric device type must equal the one in the restore
                    ' data, ignoring case; a difference returns True.
                    If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                        Return True
                    End If
                Else
                    ' A device without the biometric option counts as a conflict, as does any
                    ' exception below.
                    Return True
                End If
            Catch ex As Exception
                Return True
            End Try
        End Function
        ''' <summary>
        ''' Returns True when the user's stored auth data type equals the device setting's type of
        ''' the same name, for example a Felica device type with a Felica user; a device type with
        ''' no case here, or any mismatch, returns False.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As DataObjectV64s.Device.UserAuth.CUserInfo, ByVal deviceAuthType As DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            Select Case deviceAuthType
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.SSFC Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple Then
                        Return True
                    End If
                Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = DataObjectV64s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android Then
                        Return True
                    End If
            End Select
            Return False
        End Function
        ''' <summary>
        ''' Walks the users to restore and clears card or biometric data that does not fit the
        ''' device's storage type. Users with no auth data only lose their card and biometric
        ''' settings. Users with data are checked against GetAuthDataType; if none fits,
        ''' GetAuthDataType2 is tried when it is Biometric or None. A matched card type whose
        ''' CardType string differs has its card data, biometric data and AuthData cleared. Returns
        ''' True on every path, including an exception part-way through, so users processed before
        ''' it keep their edits.
        ''' </summary>
        Private Function UserEditForRestore(ByRef _Device As DataObjectV64s.CDevice) As Boolean
            Try
                For Each UserInfo As DataObjectV64s.Device.UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection
                    ' Only users that carry auth data go through the type checks; the others fall
                    ' to the Else branch.
                    If UserInfo.UserAuthData.AuthData IsNot Nothing AndAlso 0 < UserInfo.UserAuthData.AuthData.Length Then
                        Dim storetype As DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
                        Dim storeType2 As DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
                        ' Stays None unless a type below fits the user, and None leaves the user's
                        ' data unchanged in the second Select.
                        Dim AuthDataType As DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

                        ' A biometric store type clears the user's data when the biometric device
                        ' type in the restore data differs from the device's, and no further card
                        ' check is made.
                        Select Case storetype
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                            ' For card store types, the user's own type must fit the first store
                            ' type; otherwise the second store type is tried.
                            Case Else
                                If UserEditForCardType(UserInfo, storetype) Then
                                    AuthDataType = storetype
                                ElseIf (storeType2 = DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric OrElse storeType2 = DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None) AndAlso UserEditForCardType(UserInfo, storeType2) Then
                                    AuthDataType = storeType2
                                End If
                        End Select

                        ' The matched type is compared with the user's CardType string; for
                        ' example a Felica match with CardType "Mifare" clears the user's card
                        ' data, biometric data and AuthData.
                        Select Case AuthDataType
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                If Not UserInfo.UserAuthData.CardType = "Felica" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                If Not UserInfo.UserAuthData.CardType = "Mifare" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                If Not UserInfo.UserAuthData.CardType = "Hid" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                If Not UserInfo.UserAuthData.CardType = "FcfGeneral" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                If Not UserInfo.UserAuthData.CardType = "FcfCampus" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                                If Not UserInfo.UserAuthData.CardType = "Ssfc" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                If Not UserInfo.UserAuthData.CardType = "LegicPid" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                If Not UserInfo.UserAuthData.CardType = "MifarePid" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                If Not UserInfo.UserAuthData.CardType = "FelicaPrivate" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                If Not UserInfo.UserAuthData.CardType = "HidIClass" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                If Not UserInfo.UserAuthData.CardType = "Multiple" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                                If Not UserInfo.UserAuthData.CardType = "Android" Then
                                    UserInfo.AuthUserSetting.CardAuthData = Nothing
                                    UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    UserInfo.UserAuthData.AuthData = ""
                                End If
                            ' TouchCardCac and TouchCardPiv matches leave the user unchanged.
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
                            Case DataObjectV64s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                        End Select

                    Else
                        ' Users without auth data keep AuthData as it is but lose their card and
                        ' biometric settings.
                        UserInfo.AuthUserSetting.CardAuthData = Nothing
                        UserInfo.AuthUserSetting.BiometricAuthData = Nothing
                    End If
                Next
            Catch ex As Exception
                Return True
            End Try
            Return True
        End Function
#End Region
        ''' <summary>
        ''' Write-only option stored in myBoxDeleteOption.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to E_Public until BoxDeleteOption is set.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public
    End Class
End Namespace
