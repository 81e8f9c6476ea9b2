' Reconnects to a device and rewrites its counter-related authentication data: tracks and users
' are renumbered from 1 and written back together with their counters, while user boxes are handed
' to the public owner and later returned to their users or tracks. Execute snapshots the device
' data and calls WriteDeviceInfo. WriteDeviceInfo connects, logs in, locks the device, checks the
' audit log and conflicting settings, saves an encrypted backup, performs the writes and re-reads
' the device, then unlocks and logs out in its Finally block. Progress goes out through
' NextProgress at fixed percentages. On a failure, LastError names the failing step and the backup
' file name is passed to the restore info.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.BackupV62
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Converter
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV62.ComSequence
	''' <summary>
	''' Counter情報書込み処理クラス
	''' </summary>
	Public Class CChangeCounterWriteSequence
		Inherits CSdkSequence
		Implements IComExecutable

		Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
		Public Event OnProgress As OnProgressEventHandler

		''' <summary>
		''' The base class receives the log and data folders, and the data folder is where
		''' WriteDeviceInfo writes the backup file. The crypto key encrypts that backup, and the
		''' target device supplies both the data read earlier (DeviceDataB02) and the edited data
		''' (DeviceData).
		''' </summary>
		Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
			MyBase.New(_LogFolder, _DataFolder)
			m_CryptoKey = _CryptoKey
			m_targetDevice = _TargetDevice
		End Sub

		''' <summary>
		''' Runs the whole sequence synchronously on the calling thread. On success it builds
		''' m_ResultDevice from the snapshots and the refreshed device data. TakEnd is raised at the
		''' end whether or not the write succeeded.
		''' </summary>
		Public Sub Execute() Implements IComExecutable.Execute
			' Lets the UI process pending messages before the long blocking run begins.
			Application.DoEvents()
			RaiseEvent NextProgress(10)

			If m_targetDevice Is Nothing Then
				m_ExecuteResult = False
			End If

			'	  値コピー
			m_ResultDevice = m_targetDevice.Copy

			' Cleared here so that a result left over from an earlier run is not reported for this
			' one.
			m_LastError = ESDKLIBERROR.NO_ERROR

			'保存用機器情報生成
			m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
			' Two snapshots are taken. m_BeforeDeviceData holds the device-side data and is what
			' the authentication conflict check compares against. m_AfterDeviceData holds the
			' edited data and is copied back into DeviceData just before the writes begin.
			m_AfterDeviceData = m_targetDevice.DeviceData.Copy

			' ExecuteResult mirrors the Boolean returned by WriteDeviceInfo, and LastError holds
			' the reason when it is False.
			m_ExecuteResult = WriteDeviceInfo()
			RaiseEvent NextProgress(100)
			' The result starts from the snapshot, and then Authentication, Address and
			' DeviceAdminSetting are taken from the target's current DeviceDataB02, which
			' WriteDeviceInfo refreshed at its end. DeviceDataB02 is finally set equal to
			' DeviceData, so both views of the result device agree.
			If m_ExecuteResult Then
				'読込みはソースのcopy
				m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
				m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
				m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
				m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
				m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy


				m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

				m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

			End If

			' Raised on both success and failure, so listeners can always close their progress
			' display.
			RaiseEvent TakEnd()
		End Sub

		''' <summary>
		''' Performs the device conversation in a fixed order: connect, log in, read, check for
		''' conflicts, back up, write, re-read. Each failing step sets a specific LastError and
		''' returns False. Once inside the Try, the Finally block always releases the device lock,
		''' logs out and closes the log, even when an exception or an early return occurs.
		''' </summary>
		Public Function WriteDeviceInfo() As Boolean
			' Stays empty until the backup has been saved. The Finally block uses a non-empty
			' value to point the restore info at the backup.
			Dim counterBackupFileName As String = ""
			LastError = ESDKLIBERROR.NO_ERROR

			Dim isUserAuthenticationOn As Boolean
			Dim bRet As Boolean
			RaiseEvent NextProgress(20)

			'=========================================================
			'　ログ書き込み
			'=========================================================
			myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

			'=========================================================
			'　TCPオープン
			'=========================================================
			If Not Connect(m_DeviceManagementInfo) Then
				' Connection and login failures return before the Try, so the unlock, logout and
				' log-footer steps in the Finally block are not reached for them.
				LastError = ESDKLIBERROR.CONNECT
				Return False
			End If

			RaiseEvent NextProgress(30)

			'=========================================================
			'　ログイン
			'=========================================================
			If Not Login() Then
				LastError = ESDKLIBERROR.LOGIN
				Return False
			End If
			' Pauses for the configured delay after login whenever AFTER_LOGIN_WAIT is not zero.
			If AFTER_LOGIN_WAIT <> 0 Then
				Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
			End If

			'=========================================================
			'　サポートファンクション情報の取得
			'=========================================================
			Try
				If Not GetDeviceInfo_SupportFunction() Then
					LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				'=========================================================
				'　デバイスロック
				'=========================================================
				If Not EnterDeviceLock() Then
					' The lock key obtained here is sent in every box-owner request and is
					' released by ExitDeviceLock in the Finally block.
					LastError = ESDKLIBERROR.DEVICE_LOCK
					Return False
				End If

				'--- ADD 2013/08/06 -------------------------------------------------------------------------------------->>>>>
				Dim auditLogStatus As CSdkSequence.EAuditLogStatus
				' A failure to read the audit log status is reported with the same error code as a
				' support-function read failure.
				If Not GetAuditLogStatus(auditLogStatus) Then
					LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				' A full audit log stops the run with an error dialog. A nearly full log asks the
				' user whether to go on, and answering No ends the run as USER_CANCEL. Around each
				' dialog, progress is paused and the parent form is disabled, then both are
				' restored afterwards.
				If auditLogStatus = CSdkSequence.EAuditLogStatus.Full Then
					Dim SM As New CMessageBox
					progressSuspend()
					CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
					progressResume()
					LastError = ESDKLIBERROR.USER_CANCEL
					Return False
				ElseIf auditLogStatus = CSdkSequence.EAuditLogStatus.NearFull Then
					Dim SM As New CMessageBox
					progressSuspend()
					If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
						progressResume()
						LastError = ESDKLIBERROR.USER_CANCEL
						Return False
					End If
					progressResume()
				End If

				RaiseEvent NextProgress(40)

				'=========================================================
				'　AdminData情報の取得 
				'=========================================================
				If Not GetAdminDataCommon() Then
					Return False
				End If

				'=========================================================
				'　デバイス情報の削除 
				'=========================================================

				'----------------------------------------------------------
				'　ユーザー認証の取得 
				'----------------------------------------------------------

				If Not GetAuthData() Then
					Return False
				End If

				'----------------------------------------------------------
				'　ボックス情報取得
				'----------------------------------------------------------
				If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
					LastError = ESDKLIBERROR.GET_BOX
					Return False
				End If

				'----------------------------------------------------------
				'　本体情報と機器情報の相違チェック
				'----------------------------------------------------------
				If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If

				If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
					LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
					Return False
				End If

				If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
					LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
					Return False
				End If

				RaiseEvent NextProgress(50)


				'----------------------------------------------------------
				'　認証設定備書込み
				'----------------------------------------------------------

				' バックアップファイル作成
				counterBackupFileName = MyBase.m_DataFolder & IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(MyBase.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.ChangeCounterRangeWizard)
				' The backup container is built from the target device as it stands at this point
				' and is saved encrypted with m_CryptoKey.
				Dim counterCBC As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(MyBase.m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.ChangeCounterRangeWizard)
				bRet = CBackupDataFactory.SaveWithCryptoTo(counterCBC, counterBackupFileName, m_CryptoKey)
				If Not bRet Then
					LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
					' Clearing the name keeps the Finally block from registering a backup that
					' failed to save.
					counterBackupFileName = ""
					Return False
				End If

				'----------------------------------------------------------
				'　機器情報の復元 
				'----------------------------------------------------------
				m_targetDevice.DeviceData = m_AfterDeviceData.Copy

				RaiseEvent NextProgress(60)

				'----------------------------------------------------------
				'　ユーザー認証 
				'----------------------------------------------------------
				'メンテナンスユーザー書込み
				isUserAuthenticationOn = True
				' isUserAuthenticationOn is set False when the device-side auth mode is server
				' based.
				If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
					isUserAuthenticationOn = False
				End If

				'ボックスをPublicに移動
				If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
					LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
					Return False
				End If

				bRet = WriteAuthentication()
				If Not bRet Then
					LastError = ESDKLIBERROR.SET_AUTHSETTING
					Return False
				End If

				'ユーザー情報全削除
				If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					' Device users are deleted only when user authentication is on in the edited
					' settings. The same rule applies to tracks in the next block.
					bRet = DeleteUserAll(False)
					If Not bRet Then
						LastError = ESDKLIBERROR.DELETE_USER
						Return False
					End If
				End If

				'トラック情報全削除
				If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					bRet = DeleteTrackAll(False)
					If Not bRet Then
						LastError = ESDKLIBERROR.DELETE_TRACK
						Return False
					End If
				End If

				'トラック情報書込み
				Dim trackIDLinkTable As New Hashtable
				' Tracks are renumbered 1, 2, 3 and so on in collection order, and
				' trackIDLinkTable records old ID to new ID. For example, tracks "5" and "9"
				' become "1" and "2", giving the table {"5"->"1", "9"->"2"}.
				renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, trackIDLinkTable)
				bRet = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
				If Not bRet Then
					LastError = ESDKLIBERROR.SET_TRACK
					Return False
				End If

				RaiseEvent NextProgress(70)

				' Counters are written after the track settings, since they use the renumbered
				' IDs.
				bRet = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
				If Not bRet Then
					LastError = ESDKLIBERROR.SET_TRACK_COUNTER
					Return False
				End If

				' Each user's TrackID must be remapped through the table before registration.
				' Otherwise users would still point at the old track numbers.
				updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLinkTable)
				renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

				RaiseEvent NextProgress(90)

				' Users are registered with their renumbered AuthNo values, and their counters are
				' written next.
				bRet = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
				If Not bRet Then
					LastError = ESDKLIBERROR.SET_USERAUTH
					Return False
				End If

				bRet = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
				If Not bRet Then
					LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
					Return False
				End If

				'Obj 20130909
				If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
					bRet = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
					If Not bRet Then
						LastError = ESDKLIBERROR.SET_USERAUTH_DATA
						Return False
					End If
				ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
					Dim registUserList As CUserInfoCollection = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)
					Dim oBiometricRegiserUserList As CUserInfoCollection = Nothing
					oBiometricRegiserUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
					bRet = WriteUserAuthData(oBiometricRegiserUserList, False)
					If Not bRet Then
						LastError = ESDKLIBERROR.SET_USERAUTH_DATA
						Return False
					End If
				End If
				'End Obj

				bRet = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)

				' ChangeBoxTypeToPrivate returns private boxes to their creating users, and a
				' False result here ends the run with BOX_CHANGE_OWNER.
				If Not bRet Then
					LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
					Return False
				End If

				'Box TracMode
				If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
					bRet = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					If Not bRet Then
						LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
						Return False
					End If
				End If

				bRet = WritePublicUser()
				If Not bRet Then
					LastError = ESDKLIBERROR.SET_AUTHSETTING
					Return False
				End If

				' After every write has succeeded, the counter backup is deleted. The device is
				' then re-read so the result device reflects what it now holds.
				RaiseEvent NextProgress(100)

				'カウンタバックアップファイル削除
				IO.File.Delete(counterBackupFileName)

				'=========================================================
				'　情報の再読込み 
				'=========================================================
				bRet = GetAuthData()
				If Not bRet Then
					Return False
				End If

				' Only the refreshed authentication is copied into the result here. Execute later
				' rebuilds the result device's data sets from these values.
				m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

				'----------------------------------------------------------
				'　機能情報の取得(Address))
				'----------------------------------------------------------
				If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.FUNC_ADDRESS) Then
					' Address data is re-read only when the address function is configured to
					' load. Box names in the abbreviated and program-key entries are then
					' refreshed from the device-side box list.
					bRet = GetAddressData()
					If Not bRet Then
						Return False
					End If

					CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

					m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy

				End If

				'----------------------------------------------------------
				'　機能情報の取得(Admin))
				'----------------------------------------------------------
				If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.FUNC_ADMIN) Then
					bRet = GetAdminData()
					If Not bRet Then
						Return False
					End If

				End If

				Return True

			Catch ex As Exception
				' An exception keeps any specific error already set and otherwise reports UNKNOWN.
				If LastError = ESDKLIBERROR.NO_ERROR Then LastError = ESDKLIBERROR.UNKNOWN
				Return False

			Finally
				' Cleanup errors are swallowed, so they cannot replace the return value already
				' chosen.
				Try
					If LastError <> ESDKLIBERROR.NO_ERROR Then
						If Not counterBackupFileName.Equals("") Then
							' On any error after the backup was saved, super-restore is enabled
							' with the backup's file name only, without the folder.
							m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
							Dim fi As IO.FileInfo
							fi = New IO.FileInfo(counterBackupFileName)
							m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
						End If
						' The four conflict codes all produce the same ConflictData log entry.
						' Other errors add no entry here.
						Select Case LastError
							Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
								log("ConflictData", False)
							Case ESDKLIBERROR.CONFLICT_MARKETAREA
								log("ConflictData", False)
							Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
								log("ConflictData", False)
							Case ESDKLIBERROR.CONFLICT_AUTHDATA
								log("ConflictData", False)
						End Select
					End If

					' Always runs in this order: unlock, wait, read status, log out, wait.
					ExitDeviceLock()
					If AFTER_LOGIN_WAIT <> 0 Then
						Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
					End If
					GetDeviceStatus()
					Logout()
					If AFTER_LOGIN_WAIT <> 0 Then
						Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
					End If

					' The footer records success or error according to LastError, and the log is
					' then closed.
					If LastError = ESDKLIBERROR.NO_ERROR Then
						myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
					Else
						myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
					End If
					myLogger.Close()
				Catch ex As Exception
				End Try
			End Try
		End Function

		'////////////////////////////////////////////////////////////////////////////
		'//	Function	:	Protected Function ChangeBoxTypeToPrivate()
		'//	Description	:	ボックス情報をPrivateに更新する。
		'//	Parameters	:	
		'//	Return		:	
		'//		True	:	処理成功
		'//		False	:	処理失敗
		'//	Note		:	
		'/////////////////////////////////////////////////////////////////////////////
		Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

			' Builds a map from server name to index using the server entries whose IsEntry is
			' set. It then sends AppReqChangeUserBoxOwner for each box whose attribute is
			' "Private", making the box's creating user its owner. When the same server name
			' appears more than once, the later entry wins.
			Dim ContentsID As Integer = 0
			Dim TimeOut As Integer = 1000
			Dim result As Boolean = True
			Dim ServerindexValue As Int16
			Dim ServerIndexHash As New Hashtable
			Dim oRequest As String
			Dim oResponse As String
			Dim changedBoxInfo As CBoxInfo
			Dim ServerInfoObj As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Try

				If Not oAuthenticationServerInfoList Is Nothing Then
					For Each ServerInfoObj In oAuthenticationServerInfoList
						If ServerInfoObj.IsEntry Then
							' For example, an entry with ServerName "srvA" and Index 2 gives
							' srvA->2, and a box whose ServerName is srvA is then sent with
							' ServerIndex 2.
							ServerIndexHash(ServerInfoObj.ServerName) = Convert.ToInt16(ServerInfoObj.Index)
						End If
					Next
				End If

				For i As Integer = 0 To oUserBoxList.Count - 1
					changedBoxInfo = oUserBoxList(i)

					'UserBox
					If changedBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
						' Boxes whose server name is not in the map are sent without a ServerIndex
						' element, because an empty string fills placeholder {3}.
						If ServerIndexHash.Contains(changedBoxInfo.ServerName) Then
							ServerindexValue = Convert.ToInt16(ServerIndexHash(changedBoxInfo.ServerName))

							oRequest = String.Format("<AppReqChangeUserBoxOwner>" &
								   "<OperatorInfo>" &
								   "<AuthKey>{0}</AuthKey>" &
								   "</OperatorInfo>" &
								   "<LockKey>{1}</LockKey>" &
								   "<NewOwnerInfo>" &
								   "<UserType>User</UserType>" &
								   "<UserName>{2}</UserName>" &
								   "{3}" &
								   "</NewOwnerInfo>" &
								   "<BoxInfo>" &
								   "<BoxID>{4}</BoxID>" &
								   "</BoxInfo>" &
								   "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(changedBoxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerindexValue.ToString()), changedBoxInfo.BoxID)
						Else
							oRequest = String.Format("<AppReqChangeUserBoxOwner>" &
								   "<OperatorInfo>" &
								   "<AuthKey>{0}</AuthKey>" &
								   "</OperatorInfo>" &
								   "<LockKey>{1}</LockKey>" &
								   "<NewOwnerInfo>" &
								   "<UserType>User</UserType>" &
								   "<UserName>{2}</UserName>" &
								   "{3}" &
								   "</NewOwnerInfo>" &
								   "<BoxInfo>" &
								   "<BoxID>{4}</BoxID>" &
								   "</BoxInfo>" &
								   "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(changedBoxInfo.CreateInf.UserName), "", changedBoxInfo.BoxID)
						End If

						myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", oRequest)
						' m_Response keeps the latest reply, so after a failure it holds the
						' rejected answer.
						oResponse = m_Req.Request("AppReqChangeUserBoxOwner", ContentsID, TimeOut, oRequest)
						myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", oResponse)
						m_Response = oResponse

						If Not CMessageUtility.IsAck(oResponse, m_MessageNamespace) Then
							m_Fault = CMessageUtility.GetFault(oResponse, m_MessageNamespace)
							log("ChangeBoxTypeToPrivate", False, changedBoxInfo.BoxID, changedBoxInfo.CreateInf.UserName)
							' With CanContinueBoxChange set, a rejected box is logged and skipped.
							' Otherwise Exit Function leaves at once, returning the function's
							' default value, False.
							If CanContinueBoxChange Then
								Continue For
							End If
							result = False
							Exit Function
						End If

						log("ChangeBoxTypeToPrivate", True, changedBoxInfo.BoxID, changedBoxInfo.CreateInf.UserName)

					End If
				Next

			Catch ex As Exception
				' An exception stops the loop, and boxes that come after the failing one keep
				' their current owner.
				result = False
				log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")

			End Try

			Return result

		End Function

		'変更ボックス台数取得 '04.08.09
		Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
			' Sends one owner change per box whose attribute is "Group", making the track with the
			' box's TrackID its owner. That TrackID is used as both the user name and the track
			' ID, with ServerIndex fixed at 1. Failure handling matches ChangeBoxTypeToPrivate,
			' including the CanContinueBoxChange skip.
			Dim ContentsID As Integer = 0
			Dim TimeOut As Integer = 1000
			Dim result As Boolean = True
			Dim oRequest As String
			Dim oResponse As String
			Dim changedBoxInfo As CBoxInfo
			Try
				For i As Integer = 0 To oUserBoxList.Count - 1
					changedBoxInfo = oUserBoxList(i)

					'UserBox
					If changedBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then

						' The request text is built by string formatting. The TrackID values are
						' inserted without XML escaping, unlike the user names in the private-box
						' requests.
						oRequest = String.Format("<AppReqChangeUserBoxOwner>" &
							  "<OperatorInfo>" &
							  "<AuthKey>{0}</AuthKey>" &
							  "</OperatorInfo>" &
							  "<LockKey>{1}</LockKey>" &
							  "<NewOwnerInfo>" &
							  "<UserType>Track</UserType>" &
							  "<UserName>{2}</UserName>" &
							  "<ServerIndex>1</ServerIndex>" &
							  "<TrackID>{3}</TrackID>" &
							  "</NewOwnerInfo>" &
							  "<BoxInfo>" &
							  "<BoxID>{4}</BoxID>" &
							  "</BoxInfo>" &
							  "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, changedBoxInfo.TrackID, changedBoxInfo.TrackID, changedBoxInfo.BoxID)

						myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", oRequest)
						oResponse = m_Req.Request("AppReqChangeUserBoxOwner", ContentsID, TimeOut, oRequest)
						myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", oResponse)
						m_Response = oResponse

						If Not CMessageUtility.IsAck(oResponse, m_MessageNamespace) Then
							m_Fault = CMessageUtility.GetFault(oResponse, m_MessageNamespace)
							log("ChangeBoxTypeToPrivate_Group", False, changedBoxInfo.BoxID, changedBoxInfo.TrackID)
							If CanContinueBoxChange Then
								Continue For
							End If
							result = False
							Exit Function
						End If

						log("ChangeBoxTypeToPrivate_Group", True, changedBoxInfo.BoxID, changedBoxInfo.TrackID)

					End If
				Next

			Catch ex As Exception
				result = False
				log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")

			End Try

			Return result

		End Function

		' パブリックユーザーへの変更 '04.08.09
		Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
			' Sends one owner change per box whose attribute is "Group" or "Private", making the
			' Public user its owner. Boxes with any other attribute are left untouched. When
			' CanContinueBoxChange is set, a rejected box is skipped and the loop goes on.
			Dim ContentsID As Integer = 0
			Dim TimeOut As Integer = 1000
			Dim result As Boolean = True
			Dim oRequest As String
			Dim oResponse As String
			Dim changedBoxInfo As CBoxInfo
			Dim TrackID As String
			Try
				For i As Integer = 0 To oUserBoxList.Count - 1
					changedBoxInfo = oUserBoxList(i)

					'pubric
					If changedBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or _
									changedBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

						' Private boxes are sent with TrackID "1", while group boxes keep their
						' own TrackID. For example, a group box with TrackID "4" is sent with "4".
						If changedBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
							TrackID = "1"
						Else
							TrackID = changedBoxInfo.TrackID
						End If

						oRequest = String.Format("<AppReqChangeUserBoxOwner>" &
							  "<OperatorInfo>" &
							  "<AuthKey>{0}</AuthKey>" &
							  "</OperatorInfo>" &
							  "<LockKey>{1}</LockKey>" &
							  "<NewOwnerInfo>" &
							  "<UserType>Public</UserType>" &
							  "<UserName>Public</UserName>" &
							  "<ServerIndex>1</ServerIndex>" &
							  "<TrackID>{2}</TrackID>" &
							  "</NewOwnerInfo>" &
							  "<BoxInfo>" &
							  "<BoxID>{3}</BoxID>" &
							  "</BoxInfo>" &
							  "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, TrackID, changedBoxInfo.BoxID)

						'記録用

						myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", oRequest)
						' Each box takes its own round trip, so a long box list means many
						' sequential requests.
						oResponse = m_Req.Request("AppReqChangeUserBoxOwner", ContentsID, TimeOut, oRequest)
						myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", oResponse)
						m_Response = oResponse

						If Not CMessageUtility.IsAck(oResponse, m_MessageNamespace) Then
							m_Fault = CMessageUtility.GetFault(oResponse, m_MessageNamespace)
							log("ChangeBoxTypeToPublic", False, changedBoxInfo.BoxID, "Public")
							If CanContinueBoxChange Then
								Continue For
							End If
							result = False
							Exit Function
						End If

						log("ChangeBoxTypeToPublic", True, changedBoxInfo.BoxID, "Public")

					End If
				Next

			Catch ex As Exception
				result = False
				log("ChangeBoxTypeToPublic", False, "Exception", "Public")

			End Try

			Return result

		End Function

		''' <summary>
		''' Assigns new track IDs from 1 in collection order to both the setting and the counter,
		''' and marks each track Modified. Every old ID is recorded in oTrackIDLinkTable. If two
		''' tracks share an old ID, the table keeps the later mapping.
		''' </summary>
		Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
			Dim oldTrackID As String
			Dim newTrackID As String
			For i As Integer = 0 To oTrackInfoCollection.Count - 1
				oldTrackID = oTrackInfoCollection(i).TrackSetting.TrackID
				newTrackID = (i + 1).ToString
				oTrackInfoCollection(i).TrackSetting.TrackID = newTrackID
				oTrackInfoCollection(i).TrackCounter.TrackID = newTrackID
				oTrackInfoCollection(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

				oTrackIDLinkTable(oldTrackID) = newTrackID
			Next
		End Sub

		''' <summary>
		''' Users whose TrackID is Nothing or empty, or is not in the table, keep their TrackID
		''' unchanged. For example, with {"5"-&gt;"1"}, a user on "5" moves to "1", while a user on
		''' "7" stays on "7".
		''' </summary>
		Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
			Dim targetTrackID As String
			For i As Integer = 0 To oUserInfoCollection.Count - 1
				targetTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID
				If targetTrackID IsNot Nothing AndAlso Not targetTrackID.Equals("") Then
					If oLinkHash.ContainsKey(targetTrackID) Then
						oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(targetTrackID))
					End If
				End If
			Next
		End Sub

		''' <summary>
		''' Assigns AuthNo values from 1 in collection order to both the user setting and the
		''' counter, so the third user becomes "3". Each user is marked Modified so it is written.
		''' </summary>
		Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
			For i As Integer = 0 To oUserInfoCollection.Count - 1
				Dim newAuthNo As String = (i + 1).ToString
				oUserInfoCollection(i).AuthUserSetting.AuthNo = newAuthNo
				oUserInfoCollection(i).AuthCounter.AuthNo = newAuthNo
				oUserInfoCollection(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

			Next
		End Sub

		''' <summary>
		''' Holds the device returned through Device. It is filled by Execute and can also be
		''' replaced through the setter.
		''' </summary>
		Private m_ResultDevice As CDevice
		Public Property Device() As CDevice Implements IComExecutable.Device
			Get
				Return m_ResultDevice
			End Get
			Set(ByVal value As CDevice)
				m_ResultDevice = value
			End Set
		End Property

		''' <summary>
		''' Used only to encrypt the counter backup file.
		''' </summary>
		Private m_CryptoKey As String

		Private m_ExecuteResult As Boolean
		Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
			Get
				Return m_ExecuteResult
			End Get
		End Property

		''' <summary>
		''' Used as the owner of the audit-log dialogs and as the Invoke target for enabling or
		''' disabling the form. It must be set before a dialog can appear.
		''' </summary>
		Private m_Parent As Form
		Public Property Parent() As Form Implements IComExecutable.Parent
			Get
				Return m_Parent
			End Get
			Set(ByVal value As Form)
				m_Parent = value
			End Set
		End Property

		''' <summary>
		''' Raised with False before a dialog is shown and with True after it closes.
		''' </summary>
		Public Event PauseProgress(ByVal CanPause As Boolean) Implements IComExecutable.PauseProgress
		Public Event TakEnd() Implements IComExecutable.TakEnd

		Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
			Get
				Return Me.m_DeviceManagementInfo
			End Get
			Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
				Me.m_DeviceManagementInfo = value
			End Set
		End Property

		''' <summary>
		''' Returns the device fault code converted with CInt. m_Fault is set whenever the device
		''' answers a box-owner request without an Ack.
		''' </summary>
		Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
			Get
				Return CInt(Me.m_Fault.faultcode)
			End Get
			Set(ByVal value As Integer)
				Me.m_Fault.faultcode = CStr(value)
			End Set
		End Property

		Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
			Get
				Return Me.m_LastError
			End Get
			Set(ByVal value As ESDKLIBERROR)
				Me.m_LastError = value
			End Set
		End Property

		''' <summary>
		''' Returns an empty string while no fault has been recorded.
		''' </summary>
		Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
			Get
				If Me.m_Fault Is Nothing Then
					Return ""
				End If
				Return m_Fault.faultstring
			End Get
			Set(ByVal value As String)

				Me.m_Fault.faultstring = value
			End Set
		End Property

		''' <summary>
		''' Values sent during a run are 10, 20, 30, 40, 50, 60, 70, 90 and 100, with 100 raised
		''' twice on success.
		''' </summary>
		Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

		'----------------------------------------------
		'機器情報取得範囲決定
		'----------------------------------------------
		Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

			If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_ADMIN) Then
				Return True
			End If

			If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_ADDRESS) Then
				Return True
			End If

			If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_USERDATA_BACKUP) Then
				Return True
			End If

			Return False

		End Function

		Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
			Dim LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
			If LoadConfig.DoLoad AndAlso LoadConfig.LoadOption = CEnumDefine.ELoadOption.FROM_DEVICE Then
				Return True
			End If
			Return False
		End Function


		'/////////////////////////////////////////////////////////////////////////////
		'//	Function	:	Private Sub progressSuspend()
		'//	Description	:	中止指示をだす
		'//	Parameters	:	
		'//	Note		:	
		'/////////////////////////////////////////////////////////////////////////////
		Private Sub progressSuspend()
			' Pausing is signalled before the form is disabled. Invoke runs ParentEnable on the
			' form's UI thread.
			RaiseEvent PauseProgress(False)
			m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
		End Sub

		'/////////////////////////////////////////////////////////////////////////////
		'//	Function	:	Private Sub progressResume()
		'//	Description	:	中止指示解除
		'//	Parameters	:	
		'//	Note		:	
		'/////////////////////////////////////////////////////////////////////////////
		Private Sub progressResume()
			' The reverse order of progressSuspend: the form is enabled first, and resuming is
			' signalled after.
			m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
			RaiseEvent PauseProgress(True)
		End Sub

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

		Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
		''' <summary>
		''' Invoked through EnablerDelegate, so the Enabled change happens on the form's thread.
		''' </summary>
		Private Sub ParentEnable(ByVal IsEnable As Boolean)
			m_Parent.Enabled = IsEnable

		End Sub

		Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

		' === 20091021 === 
		Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public
		Public WriteOnly Property BoxDeleteOption As CSdkSequence.EUserBoxDeleteOption
			Set(value As CSdkSequence.EUserBoxDeleteOption)
				myBoxDeleteOption = value
			End Set
		End Property

	End Class
End Namespace
