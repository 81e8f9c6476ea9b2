' Changes a device's authentication mode through a sequence of request/response calls. Execute
' first copies the target device and snapshots both its current data and the requested data. It
' then runs WriteDeviceInfo, which connects, logs in and locks the device, and checks the audit
' log and three conflict conditions. Next it saves an encrypted backup, deletes and rewrites
' tracks, users, box owners and the operation level, and finally re-reads the device. Its Finally
' block always unlocks, logs out and closes the log, and on failure it records the backup for
' restore. Callers set Parent, DeviceManagementInfo and BoxDeleteOption before Execute, then
' follow NextProgress and TakEnd.
Imports System.IO

Imports DRADEVIO.bt.psa.v4.SdkLibV62.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.BackupV62
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui.Utility

Namespace SdkLibV62.ComSequence
	''' <summary>
	''' All methods below share the session fields m_Req, m_AuthKey, m_LockKey, m_Fault and
	''' LastError. The box-owner requests therefore only work between the Login and EnterDeviceLock
	''' calls and the cleanup in WriteDeviceInfo's Finally block.
	''' </summary>
	Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Event"
        Public Event OnProgress(ByVal percentage As Integer)
#End Region

#Region "Member variables"
        ''' <summary>
        ''' Device returns this object. It starts as a copy of the target and is rebuilt from
        ''' re-read data only when the write succeeds, so after a failure callers get the unchanged
        ''' copy.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Passed unchanged to SaveWithCryptoTo to encrypt the backup file written before any
        ''' device setting is changed.
        ''' </summary>
        Private m_CryptoKey As String
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner for the audit-log dialogs and target of the enable/disable calls. It must be set
        ''' through Parent before Execute, because progressSuspend and progressResume call Invoke on
        ''' it when the audit log is Full or NearFull.
        ''' </summary>
        Private m_Parent As Form
#End Region

#Region "Constructor"
        Public Sub New(ByVal _TargetDevice As CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            ' The log folder and data folder go to the base sequence. m_DataFolder is later the
            ' directory of the backup file built in WriteDeviceInfo.
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub
#End Region

        Public Sub Execute() Implements IComExecutable.Execute
            ' DoEvents processes pending window messages once before the long, blocking sequence
            ' starts.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            ' The result starts as a plain copy of the target. This way a failed write still
            ' leaves Device returning a complete device object.
            m_ResultDevice = m_targetDevice.Copy() 'copy(target) to result
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' m_BeforeDeviceData is the device's data as last read (DeviceDataB02), and
            ' m_AfterDeviceData is the requested settings (DeviceData). WriteDeviceInfo compares
            ' the re-read authentication against the former and resets DeviceData from the latter.
            m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy
            m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy

            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)
            If m_ExecuteResult Then
                ' リトライ戻しする為のクリア
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                ' DeviceDataB01 and DeviceData both start from the pre-change snapshot. Then the
                ' authentication, box, address and admin sections are taken from the re-read
                ' DeviceDataB02, and DeviceDataB02 is set to match, so all three data sets
                ' describe the device after the change.
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If
            ' TakEnd is raised on success and failure alike. The caller reads ExecuteResult and
            ' LastErrorInfo after it fires.
            RaiseEvent TakEnd()
        End Sub

		''' <summary>
		''' Returns True only when every step succeeds. The fixed order is: connect, login,
		''' support-function check, lock, audit-log check, read-back and conflict checks, backup,
		''' deletion of old tracks and users, authentication write, re-registration of tracks, users
		''' and box owners, operation level, and re-read. Each failure sets LastError (except where
		''' a called read method is relied on) and returns False.
		''' </summary>
		Public Function WriteDeviceInfo() As Boolean
			' Sentinel for "no backup path yet". strErrBackupFilePath keeps this value until the
			' backup path is built, and Finally compares against it to decide whether restore
			' information should name a backup file.
			Const ERROR_BACKUP_FILENAME As String = ""

			Dim strErrBackupFilePath As String = ERROR_BACKUP_FILENAME
			LastError = ESDKLIBERROR.NO_ERROR

			RaiseEvent NextProgress(20)
			Me.myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))
			' Connect and Login failures return before the Try block. For these two failures the
			' Finally cleanup (unlock, logout, log footer, logger close) does not run.
			If Not Me.Connect(Me.m_DeviceManagementInfo) Then
				Me.LastError = ESDKLIBERROR.CONNECT
				Return False
			End If

			RaiseEvent NextProgress(30)
			If Not Me.Login() Then
				Me.LastError = ESDKLIBERROR.LOGIN
				Return False
			End If

			' Thread.Sleep takes milliseconds. The wait only happens when AFTER_LOGIN_WAIT is
			' non-zero, and the same pattern is repeated around unlock and logout in Finally.
			If Not Me.AFTER_LOGIN_WAIT = 0 Then
				System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
			End If


			Try
				If Not Me.GetDeviceInfo_SupportFunction Then
					Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				' Once inside the Try, every exit passes through Finally, which calls
				' ExitDeviceLock. This also happens when the lock attempt itself failed.
				If Not Me.EnterDeviceLock Then
					Me.LastError = ESDKLIBERROR.DEVICE_LOCK
					Return False
				End If

                Dim stAuditLogStatus As EAuditLogStatus
                ' A failure to read the audit log status is reported with the same error code as
                ' the support-function check.
                If Not Me.GetAuditLogStatus(stAuditLogStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A Full audit log always aborts after the error dialog. A NearFull log aborts
                ' only when the user answers No. Both branches pause progress and disable the
                ' parent while the modal dialog is open, and re-enable it before returning or
                ' continuing.
                If stAuditLogStatus = EAuditLogStatus.Full Then
                    '監査ログがFullの場合
                    Dim oWriteSeqErrorMsg As CMessageBox = New CMessageBox
                    Me.progressSuspend()
                    CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    Me.progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf stAuditLogStatus = EAuditLogStatus.NearFull Then
                    '監査ログがNearFullの場合
                    Dim oWriteSeqErrorMsg As CMessageBox = New CMessageBox
                    Me.progressSuspend()
                    If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        Me.progressResume()
                    End If
                End If

                RaiseEvent NextProgress(40)


                '運用レベルの状態を参照
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                If Not Me.GetAuthData() Then
                    Return False
                End If

                ' The authentication now in DeviceDataB02 after GetAuthData must equal the
                ' snapshot taken in Execute. Any difference means the device no longer matches the
                ' data the change was prepared from, and the write is refused.
                If Not (m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The security setting and, below, the market area must be the same in the device
                ' data and the requested data. All three conflict checks run before the backup
                ' path is built, so a conflict leaves the path at the sentinel and no restore
                ' information is recorded.
                If Not (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                If Not (m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

				RaiseEvent NextProgress(50)

				'Backup
				strErrBackupFilePath = _
						Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar & _
						CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.ChangeModeWizard)
				' The backup is taken from m_targetDevice before DeviceData is reset below. If
				' saving fails, the method aborts before any setting is written to the device.
				Dim oCommonBackupContainer As CCommonBackupContainer = _
						CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.ChangeModeWizard)
				Dim bWriteResult As Boolean = _
						CBackupDataFactory.SaveWithCryptoTo(oCommonBackupContainer, strErrBackupFilePath, m_CryptoKey)
				If Not bWriteResult Then
					Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
					Return False
				End If
				' DeviceData is reset to the requested-settings snapshot from Execute, so the
				' force-change helpers and all writes below start from that copy.
				Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy

				RaiseEvent NextProgress(60)


                Dim bCheckGrpUserBox As Boolean = True      '★v36a
                If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    bCheckGrpUserBox = False    'Publicパスワードのクリア★v36a
                End If
                '★セキュリティの強度設定に違反する設定を強制変更する
                CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, Me.m_targetDevice.DeviceData.Authentication.AuthSetting)
                '★差出人情報登録強制変更(Smartアドレス帳[Update])
                CAuthDataUtility.ForceChangeForFromAddress(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting, Me.m_targetDevice.DeviceData.Authentication.AuthSetting)

				Dim bSendResult As Boolean

				'Track Management Delete
				If Me.isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
					If Not Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

						If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
							bSendResult = Me.DeleteTrackAll(True)
						Else
							bSendResult = Me.DeleteTrackAll(False)
						End If
					Else
						bSendResult = Me.DeleteTrackAll(False)
					End If

					If Not bSendResult Then
						Me.LastError = ESDKLIBERROR.DELETE_TRACK
						Return False
					End If
				End If

				'User Auth Delete
				If Me.isUserAuthOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then	 'v23 #17956            'v26 #20713　v33c
					If Not Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

						If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
							bSendResult = Me.DeleteUserAll(True)
						Else
							bSendResult = Me.DeleteUserAll(False)
						End If
					Else
						bSendResult = Me.DeleteUserAll(False)
					End If

					If Not bSendResult Then
						Me.LastError = ESDKLIBERROR.DELETE_USER
						Return False
					End If
				End If


				'AuthenticationWrite
				bSendResult = Me.WriteAuthentication()
				If Not bSendResult Then
					Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
					Return False
				End If


				'Track Management
				If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					bSendResult = Me.DeleteTrackAll(False)
					If Not bSendResult Then
						Me.LastError = ESDKLIBERROR.DELETE_TRACK
						Return False
					End If
				End If


                'UT不具合 No.12
				If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					bSendResult = Me.DeleteUserAll(False)
					If Not bSendResult Then
						Me.LastError = ESDKLIBERROR.DELETE_USER
						Return False
					End If
				End If

				' ※重要 Track > User > Boxの順に処理


				'Trackからの情報取得 (TrackID:No) Track採番 (Revision.各SDKに応じた処理)
				Dim oTrackIDLinkTable As New Hashtable() '<TrackID or TrackName,No>TrackID採番を記録


				'Track Setting Write
				If Me.isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
				   Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

					' Renumbering runs before convertTrackData and registration, so the tracks are
					' written with IDs "1".."n" and the table can remap each user's track link
					' afterwards.
					Me.renumberTrackID(Me.m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)
					Me.convertTrackData(m_targetDevice)
					bSendResult = Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
					If Not bSendResult Then
						Me.LastError = ESDKLIBERROR.SET_TRACK
						Return False
					End If

                    'UT不具合 No.16
					RaiseEvent NextProgress(70)

					'Track Counter
                    bSendResult = Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not bSendResult Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If


                ' Users are re-registered only when both the current and the new mode have user
                ' authentication.
                If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso _
                   Me.isUserAuthOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    'LoadTypeが「iОFFLINE」のとき(DB0D=1)はApp.Configデータ(DB02)を上書きしてはいけない

                    '運用レベルがLv4以上の場合-->Track情報の元リンクを解除
                    If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' With track management, users' TrackIDs are remapped through the table.
                        ' Without it, every user's track link is cleared before writing.
                        Me.updateLinkTrackID(Me.m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                    Else
                        Me.clearLinkTrack(Me.m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                    End If

                    '配列番号へ採番（No.0 ～ X）
                    Me.renumberAuthNo(Me.m_targetDevice.DeviceData.Authentication.UserCollection, _
                                      Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                    ' renumberAuthNo has just given the users AuthNo "1".."n", and both the
                    ' settings and the counters are written with those numbers.
                    RaiseEvent NextProgress(80)

                    'User Auth
                    bSendResult = Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection,
                                                           Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not bSendResult Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH 'C.1.3_Write_FuncEachInfo_(4)_UserAuthInfo
                        Return False
                    End If

                    bSendResult = Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not bSendResult Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' The write path depends on the device's authentication method in
                    ' DeviceDataB02. "CardAuth" writes the requested user list directly, while
                    ' "BiometricAuth" writes a list built from the current and the registrable
                    ' users. For any other method, bSendResult still holds True from
                    ' SetUserCounter, so the check below passes.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        bSendResult = Me.WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    ElseIf Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        Dim oUserInfoCollection As CUserInfoCollection
                        Dim oTmpUserInfoCollection As CUserInfoCollection

                        oTmpUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)

                        oUserInfoCollection = Nothing
                        oUserInfoCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oTmpUserInfoCollection)
                        bSendResult = Me.WriteUserAuthData(oUserInfoCollection, False)
                    End If

                    If Not bSendResult Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If

                    ' Private boxes from the current box list are reassigned to their creating
                    ' users. The current server list supplies the ServerIndex for each box's
                    ' server.
                    If Not Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) Then        'v26 #20713&#17871　  '★v36a
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    ' A failure to write the public user is reported as an authentication-setting
                    ' error.
                    bSendResult = Me.WritePublicUser    '★v36a
                    If Not bSendResult Then         '★v36a
                        LastError = ESDKLIBERROR.SET_AUTHSETTING     '★v36a
                        Return False
                    End If

                End If

                '簡易Track認証だった場合の処理
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then
                    ' Runs whenever the new simple track mode is not None, independent of the user
                    ' block above. It reassigns the Group boxes in the current box list to their
                    ' tracks.
                    If Not ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                ' A failure to write the operation level is reported as GET_OPTION.
                If Not WriteOperationLevelSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If


                '★Exportしておいた情報を再取得
                RaiseEvent NextProgress(90)
                ' The backup is deleted once all writes have succeeded. File.Delete does not throw
                ' when the file does not exist.
                System.IO.File.Delete(strErrBackupFilePath)
                ' This re-read refreshes the device data that Execute and the lines below copy
                ' into the result device. Its failures return False without setting LastError
                ' here.
                bSendResult = Me.GetAuthData()
                If Not bSendResult Then
                        Return False
                    End If

                    ' Address and admin data are re-read only for functions enabled in
                    ' DeviceManagementInfo.
                    If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.F_ADDRESSINFO) Then
                        'AddressInfo GET
                        bSendResult = Me.GetAddressData()
                        If Not bSendResult Then
                            Return False
                        End If
                    End If

                    If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.F_COMMON) Then 'v33c
                        'AdminInfo GET
                        bSendResult = Me.GetAdminData()
                        If Not bSendResult Then
                            Return False
                        End If
                    End If

                RaiseEvent NextProgress(98)


                ' The user box count limit from the current box configuration is converted to
                ' Int32 and passed as the number of boxes to read back.
                If Not Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                 	' The result's DeviceDataB02 gets the re-read authentication here. On success,
                 	' Execute then rebuilds all of the result's data sets again from
                 	' m_targetDevice.DeviceDataB02.
                 	m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    ' Get Address Informatin
                    If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.F_ADDRESSINFO) Then
                        ' Box names stored in abbreviated-address and program-key entries are
                        ' refreshed from the re-read user box list before the address data is
                        ' copied into the result.
                        CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    End If


                Return True
            Catch ex As Exception
            Finally

                ' The cleanup is wrapped in its own Try so that an exception during unlock, logout
                ' or logging does not propagate out of the Finally block.
                Try
                    If Not Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        ' Restore information is recorded only when a step failed after the backup
                        ' path was built.
                        If Not strErrBackupFilePath.Equals(ERROR_BACKUP_FILENAME) Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fi As FileInfo = New FileInfo(strErrBackupFilePath)
                            ' FileInfo.Name keeps only the file-name part of the path under
                            ' m_DataFolder.
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                        End If

                        '矛盾するデータが検出された場合の処理
                        Select Case Me.LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                Me.GetLastOpenApiError()
                        End Select
                    End If

                    ' Unlock, status read and logout always happen in this order, each unlock and
                    ' logout followed by the optional wait.
                    Me.ExitDeviceLock()

                    If Not Me.AFTER_LOGIN_WAIT = 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    Me.GetDeviceStatus()

                    Me.Logout()

                    If Not Me.AFTER_LOGIN_WAIT = 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    ' The footer reflects LastError only, so an exception that left LastError at
                    ' NO_ERROR is logged as success.
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    Me.myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function

        '◆トラックデータをv2.3フォーマットに変換
        Private Sub convertTrackData(ByVal device As CDevice)
            ' Rewrites the requested tracks in place when the simple track mode switches between
            ' Password and Account. This runs after renumberTrackID and before RegistTrackSetting.
            Dim convertFx As Boolean = False
            Dim newMode As CAuthSetting.ETrackModeSimple
            Dim oldMode As CAuthSetting.ETrackModeSimple
            oldMode = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            newMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            ' Only the two cross switches set the flag, so for example Password to Password, or
            ' any change involving None, leaves the tracks untouched.
            If oldMode = CAuthSetting.ETrackModeSimple.Password AndAlso newMode = CAuthSetting.ETrackModeSimple.Account Then
                convertFx = True
            ElseIf oldMode = CAuthSetting.ETrackModeSimple.Account AndAlso newMode = CAuthSetting.ETrackModeSimple.Password Then
                convertFx = True
            End If

            If convertFx Then
                ' TrackList refers to the requested collection itself, so these edits change what
                ' RegistTrackSetting writes.
                Dim TrackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
                For i As Integer = 0 To TrackList.Count - 1
                    ' Example of switching to Password: a track named "Sales" with password "123"
                    ' becomes name "123" with empty TrackInfo. Switching to Account copies the
                    ' name "Sales" into both TrackPassword and TrackInfo.
                    If newMode = CAuthSetting.ETrackModeSimple.Password Then
                        TrackList.Item(i).TrackSetting.TrackName = TrackList.Item(i).TrackSetting.TrackPassword
                        TrackList.Item(i).TrackSetting.TrackInfo = ""
                    Else
                        TrackList.Item(i).TrackSetting.TrackPassword = TrackList.Item(i).TrackSetting.TrackName
                        TrackList.Item(i).TrackSetting.TrackInfo = TrackList.Item(i).TrackSetting.TrackName
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Sends one owner-change request per box whose attribute is "Private", making the box's
        ''' creating user its owner. Returns True when no box fails, or when every failure is
        ''' allowed to continue. An empty box list returns True without sending anything.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV62.Device.Box.CUserBoxList, _
        ByVal oUserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
        ByVal oAuthenticationServerInfoList As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean 'v26 #20713&#17871

            Dim sSendData As String
            Dim sReceiveData As String
            Dim iSessionNo As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim bResult As Boolean = True

            Try
                ' Maps server names to their Index as Int16, but only for servers marked IsEntry.
                ' When a name appears twice, the later server's Index wins.
                Dim ht As Hashtable = New Hashtable()
                If oAuthenticationServerInfoList IsNot Nothing Then
                    For Each oServer As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oServer.IsEntry Then
                            ht(oServer.ServerName) = Convert.ToInt16(oServer.Index)
                        End If
                    Next
                End If


                Dim iLoop As Integer
                Dim oUserBox As CBoxInfo
                Dim sServerIndex As Short

                For iLoop = 0 To oUserBoxList.Count - 1
                    oUserBox = oUserBoxList.Item(iLoop)
                    If oUserBox.ComInf.BoxAttribute.Attribute = "Private" Then

                        ' The ServerIndex element is added only when the box's server name is in
                        ' the table. Otherwise nothing is inserted at that position in the
                        ' request.
                        If ht.Contains(oUserBox.ServerName) Then
                            sServerIndex = Convert.ToInt16(ht(oUserBox.ServerName))
                            ' SecurityElement.Escape replaces XML special characters, because the
                            ' user name is placed inside element text.
                            sSendData = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBox.CreateInf.UserName), _
                                                      String.Format("<ServerIndex>{0}</ServerIndex>", sServerIndex.ToString), oUserBox.BoxID)
                        Else
                            sSendData = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBox.CreateInf.UserName), "", oUserBox.BoxID)
                        End If

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", sSendData)

                        sReceiveData = Me.m_Req.Request("AppReqChangeUserBoxOwner", iSessionNo, iTimeOut, sSendData)

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", sReceiveData)
                        ' m_Response and m_Fault keep the last reply and fault, so
                        ' LastSdkErrorInfo and LastOpenAPIErrorDetail describe the most recent
                        ' failed box.
                        Me.m_Response = sReceiveData

                        If Not CMessageUtility.IsAck(sReceiveData, Me.m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(sReceiveData, Me.m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, oUserBox.BoxID, oUserBox.CreateInf.UserName)
                            ' CanContinueBoxChange decides whether a rejected box is skipped with
                            ' bResult still True, or whether the loop stops and the method returns
                            ' False.
                            If Me.CanContinueBoxChange Then
                                Continue For
                            Else
                                bResult = False
                                Exit For
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPrivate", True, oUserBox.BoxID, oUserBox.CreateInf.UserName)
                        End If
                    End If
                Next
            Catch ex As System.Exception
                ' An exception stops all remaining boxes and is logged with placeholder box and
                ' user values.
                bResult = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return bResult
        End Function

        ''' <summary>
        ''' UserBoxの種類を、GroupからPrivateへ変更
        ''' </summary>
        ''' <param name="oUserBoxList">変更するUserBoxリスト</param>
        ''' <returns>結果 [True]:成功 [False]:失敗</returns>
        ''' <remarks>(xxx)は掃き出し時の属性</remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV62.Device.Box.CUserBoxList) As Boolean
            ' Assigns every box whose attribute is "Group" to a Track-type owner. The same
            ' continue-or-stop rule on rejection and the same empty-list result apply as in
            ' ChangeBoxTypeToPrivate.
            Dim sSendData As String
            Dim sReceiveData As String
            Dim iSessionNo As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim bResult As Boolean = True

            Try
                '■UserBox ChangeOwner
                Dim iLoop As Integer
                Dim oUserBox As CBoxInfo
                For iLoop = 0 To oUserBoxList.Count - 1
                    oUserBox = oUserBoxList.Item(iLoop)
                    If oUserBox.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' The box's TrackID fills both the UserName and TrackID elements, and
                        ' ServerIndex is fixed at 1.
                        sSendData = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oUserBox.TrackID, oUserBox.TrackID, oUserBox.BoxID)

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", sSendData)

                        sReceiveData = Me.m_Req.Request("AppReqChangeUserBoxOwner", iSessionNo, iTimeOut, sSendData)

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", sReceiveData)
                        Me.m_Response = sReceiveData
                        'Ack,Fault情報取得
                        If Not CMessageUtility.IsAck(sReceiveData, Me.m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(sReceiveData, Me.m_MessageNamespace)

                            Me.log("ChangeBoxTypeToPrivate_Group", False, oUserBox.BoxID, oUserBox.TrackID)
                            If Me.CanContinueBoxChange Then
                                Continue For
                            Else
                                bResult = False
                                Exit For
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPrivate_Group", True, oUserBox.BoxID, oUserBox.TrackID)
                        End If
                    End If
                Next
            Catch ex As System.Exception
                bResult = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return bResult
        End Function
        '''<summary>
        ''' UserBoxの種類を、GroupまたはPrivateからPublicへ変更
        ''' </summary>
        ''' <param name="oUserBoxList">変更するUserBoxリスト</param>
        ''' <returns>結果 [True]:成功 [False]:失敗</returns>
        ''' <remarks>(xxx)は掃き出し時の属性</remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV62.Device.Box.CUserBoxList) As Boolean
            ' Makes Group and Private boxes owned by Public and leaves boxes with any other
            ' attribute alone. Rejections follow the same continue-or-stop rule through
            ' CanContinueBoxChange.
            Dim sSendData As String
            Dim sReceiveData As String
            Dim iSessionNo As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim bResult As Boolean = True

            Try
                '■UserBox ChangeOwner
                Dim iLoop As Integer
                Dim oUserBox As CBoxInfo
                Dim sTrackId As String
                For iLoop = 0 To oUserBoxList.Count - 1
                    oUserBox = oUserBoxList.Item(iLoop)
                    '2.Group→Public
                    '3.Privateの場合
                    If oUserBox.ComInf.BoxAttribute.Attribute = "Group" Or _
                     oUserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' A Private box is sent with TrackID "1", while a Group box keeps its own
                        ' TrackID. For example, a Group box with TrackID "4" is sent with "4".
                        If oUserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                            '3.PrivateからPublicの場合
                            sTrackId = "1"
                        Else
                            sTrackId = oUserBox.TrackID
                        End If

                        sSendData = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, sTrackId, oUserBox.BoxID)

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", sSendData)

                        sReceiveData = Me.m_Req.Request("AppReqChangeUserBoxOwner", iSessionNo, iTimeOut, sSendData)

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", sReceiveData)
                        Me.m_Response = sReceiveData
                        'Ack,Fault情報取得
                        If Not CMessageUtility.IsAck(sReceiveData, Me.m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(sReceiveData, Me.m_MessageNamespace)

                            Me.log("ChangeBoxTypeToPublic", False, oUserBox.BoxID, "Public")
                            If Me.CanContinueBoxChange Then
                                Continue For
                            Else
                                bResult = False
                                Exit For
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPublic", True, oUserBox.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As System.Exception
                bResult = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return bResult
        End Function

        ''' <summary>
        ''' 機器変更後のTrackInfoの採番と、変更前採番←→変更後採番の変換テーブルの作成
        ''' </summary>
        ''' <param name="oTrackInfoCollection">単一設定複数データの場合はNoを採番する</param>
        ''' <param name="oTrackIDLinkTable">変換テーブル <変更元TrackID,変更先TrackID>(Return)</param>
        ''' <remarks>[VT]は無視</remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            ' Gives tracks the IDs "1".."n" by position and records old-to-new pairs. For example,
            ' tracks with IDs "5" and "9" become "1" and "2", and the table gets "5"→"1" and
            ' "9"→"2".
            Dim sNewTrackID As String
            Dim sOldTrackID As String
            Dim i As Integer
            For i = 0 To oTrackInfoCollection.Count - 1
                sOldTrackID = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                sNewTrackID = (i + 1).ToString
                oTrackInfoCollection.Item(i).TrackSetting.TrackID = sNewTrackID
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = sNewTrackID
                ' Marking every track Modified makes each one count as changed, so all renumbered
                ' tracks are written.
                oTrackInfoCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified  '必ず書き込み
                ' If two tracks share an old ID, the later track's new ID overwrites the pair, so
                ' users linked to that ID follow the later track.
                oTrackIDLinkTable.Item(sOldTrackID) = sNewTrackID
            Next
        End Sub

        ''' <summary>
        ''' UserInfo内のLinkTrackID(Index)の更新
        ''' </summary>
        ''' <param name="oUserInfoCollection">Or.AuthUserSetting.TrackID</param>
        ''' <param name="oLinkHash">古いID,新しいID</param>
        ''' <remarks>ID.変換できない場合、元に戻す</remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Replaces each user's TrackID with its new value from the table. Using the example in
            ' renumberTrackID, a user linked to "9" becomes linked to "2", while users with no
            ' TrackID or an ID missing from the table keep their value.
            Dim sOldTrackID As String
            Dim i As Integer
            For i = 0 To oUserInfoCollection.Count - 1
                sOldTrackID = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                If Not (sOldTrackID Is Nothing OrElse sOldTrackID.Equals("")) AndAlso _
                oLinkHash.ContainsKey(sOldTrackID) Then
                    oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(sOldTrackID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' UserInfo内のLinkTrackID(Index)の更新
        ''' </summary>
        ''' <param name="oUserInfoCollection">Or.AuthUserSetting.TrackID</param>
        ''' <param name="oLinkHash">古いID,新しいID</param>
        ''' <remarks>ID.変換できない場合、元に戻す</remarks>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Empties the TrackID and TrackName of every user. It is used when the new mode has
            ' user authentication but no track management.
            Dim i As Integer

            For i = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(i).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' UserInfo内にNo採番
        ''' </summary>
        ''' <param name="oUserInfoCollection">採番結果</param>
        ''' <param name="sAuthType"></param>
        ''' <remarks>1..n</remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)
            ' Numbers users "1".."n" by position in both AuthUserSetting and AuthCounter, and
            ' marks each user Modified so that every user counts as changed when written.
            Dim sNewAuthNo As String
            Dim i As Integer = 0
            For i = 0 To oUserInfoCollection.Count - 1
                sNewAuthNo = (i + 1).ToString
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = sNewAuthNo
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = sNewAuthNo
                oUserInfoCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified '必ず書き込み単一設定
            Next
        End Sub

#Region "Propety"
        ''' <summary>
        ''' Returns the result device built by Execute, not the target passed to the constructor.
        ''' Assigning this property replaces that result.
        ''' </summary>
        Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until Execute finishes successfully; it holds the return value of
                ' WriteDeviceInfo.
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 親フォーム。Enable制御に利用
        ''' </summary>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As Form)
                Me.m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False when a dialog pauses progress and with True when progress resumes.
        ''' </summary>
        Public Event PauseProgress(ByVal result As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Converts the fault code text of the last recorded fault with CInt, and the setter stores
        ''' the number back as text.
        ''' </summary>
        Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(Me.m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns empty text when no fault has been recorded, and otherwise the fault
                ' string of the last rejected request.
                If Me.m_Fault Is Nothing Then
                    Return ""
                End If
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with the fixed percentages 10 to 100 at the stage boundaries in Execute and
        ''' WriteDeviceInfo.
        ''' </summary>
        Public Event NextProgress(ByVal ailProgress As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' 機能がデバイスから読み込まれるか判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">コンフィグ</param>
        ''' <returns>True:いずれかの機能がOn</returns>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' True as soon as any one of the common, user-authentication or address-info functions
            ' is configured to load from the device.
            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.F_COMMON) Then
                Return True
            End If

            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.F_USERAUTH) Then
                Return True
            End If

            '   ADRS INFOでDeviceからロードする場合
            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.F_ADDRESSINFO) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' 指定された機能がデバイスから読み込まれるか判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">コンフィグ</param>
        ''' <param name="_Function">対象機能</param>
        ''' <returns>True:読み込む</returns>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                          ByVal _Function As EFunction) As Boolean
            With _DeviceManagementInfo
                Dim oLoadConfig As CLoadConfig = .LoadConfigList.ItemByFunction(_Function)
                ' A function counts only when it is set to load at all and its load option is
                ' FromDevice.
                If oLoadConfig.DoLoad AndAlso _
                   oLoadConfig.LoadOption = ELoadOption.FromDevice Then
                    Return True
                End If
            End With
            Return False
        End Function

        ''' <summary>
        ''' プログレスを一時中断
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Progress is paused before the parent is disabled. Invoke runs ParentEnable on the
            ' thread that owns the form, as Windows Forms requires for control changes from
            ' another thread.
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        ''' <summary>
        ''' Signature used to pass ParentEnable through Control.Invoke with one Boolean argument.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        Private Sub progressResume()
            ' Resume reverses the suspend order: the form is re-enabled first, then progress
            ' continues.
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns empty text when no logger exists yet.
                If Me.myLogger Is Nothing Then
                    Return ""
                End If
                Return Me.myLogger.FileName
            End Get
        End Property

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Defaults to E_Public. Only E_Delete makes the deletions in WriteDeviceInfo pass True,
        ''' and only when the change turns track management or user authentication off. It must be
        ''' set before Execute to take effect.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal Value As EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property

#End Region
    End Class
End Namespace
