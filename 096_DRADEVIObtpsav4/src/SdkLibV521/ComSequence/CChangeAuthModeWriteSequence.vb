' Changes a device's authentication mode in one run. The run connects, logs in, locks the device
' and checks the audit log. It then confirms that the device's current settings still match the
' data the edit started from and saves an encrypted backup. After that it deletes and rewrites
' tracks, users, box owners and operation-level settings, then reads the results back. Execute
' snapshots the target device's DeviceDataB02 and DeviceData, calls WriteDeviceInfo, and on
' success assembles the result device from those snapshots and the sections read back, then raises
' TakEnd. Progress goes out through NextProgress at set percentages from 10 to 100, and any dialog
' shown mid-run pauses progress and disables the parent form through Invoke. Helpers renumber
' track IDs and authentication numbers, remap or clear user track links, convert track data
' between simple track modes, and send one AppReqChangeUserBoxOwner request per matching box.
Imports System.ComponentModel
Imports System.IO
Imports System.Resources
Imports System.Threading

Imports DRADEVIO.bt.psa.v4.BackupV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Device.Auth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ProductionPrint

Namespace SdkLibV521.ComSequence
	''' <summary>
	''' 認証方式変更シーケンス
	''' </summary>
	''' <remarks></remarks>
	Public Class CChangeAuthModeWriteSequence
		Inherits CSdkSequence
		Implements IComExecutable

#Region " プログレス更新イベントの定義 "
		''' <summary>プログレス通知イベントの宣言</summary>
		''' <param name="percentage"></param>
		''' <remarks></remarks>
		Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)

		''' <summary>プログレス通知イベント</summary>
		''' <remarks></remarks>
		Public Event OnProgress As OnProgressEventHandler
#End Region

#Region " プライベート変数 "
		'NWdata
		Private m_ResultDevice As CDevice
		''' <summary>
		''' Passed to CBackupDataFactory.SaveWithCryptoTo when the backup file is written, exactly
		''' as the constructor received it.
		''' </summary>
		Private m_CryptoKey As String
		''' <summary>
		''' Read through ExecuteResult. Execute sets it False when there is no target device;
		''' otherwise it holds the return value of WriteDeviceInfo.
		''' </summary>
		Private m_ExecuteResult As Boolean
		'GUIのコントロール操作許可を行うためのフォーム。
		'進捗通知を行うフォームがParentとして与えられる前提での仕様。
		Private m_Parent As Form

#End Region

		''' <summary>
		''' Decides the argument passed to DeleteTrackAll and DeleteUserAll when tracks or user
		''' authentication are being switched off. Only E_Delete passes True, so this default of
		''' E_Public passes False. It is set through the write-only BoxDeleteOption property.
		''' </summary>
		Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
#Region " プロパティ "
		''' <summary>
		''' Signature of ParentEnable, so that the call can be marshalled onto the parent form's
		''' thread with Control.Invoke.
		''' </summary>
		Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

#End Region

#Region " 親クラスオーバーライド関数 "

#Region "コンストラクタ"
		''' <summary>新しいインスタンスを初期化します。</summary>
		''' <param name="_TargetDevice"></param>
		''' <param name="_LogFolder">ログフォルダへのパス</param>
		''' <param name="_DataFolder">複合機情報の保存先フォルダへのパス</param>
		''' <param name="_CryptoKey">暗号鍵</param>
		''' <remarks></remarks>
		Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
			MyBase.New(_LogFolder, _DataFolder)
			m_CryptoKey = _CryptoKey

			' m_targetDevice is not declared in this class. Execute stops early when it is
			' Nothing, and WriteDeviceInfo edits its DeviceData in place.
			m_targetDevice = _TargetDevice
		End Sub
#End Region

#Region " SDKの中で進捗管理を行う場合に実装するイベント群 "
		''' <summary>シーケンス実行</summary>
		''' <remarks></remarks>
		Public Sub Execute() Implements IComExecutable.Execute
			' Lets pending window messages run before the sequence starts its blocking device
			' calls.
			System.Windows.Forms.Application.DoEvents()

			RaiseEvent NextProgress(10)
			' With no target device nothing is copied or sent, the result stays False, and TakEnd
			' is still raised.
			If m_targetDevice Is Nothing Then
				m_ExecuteResult = False
				RaiseEvent TakEnd()
				Exit Sub
			End If
			' The result device starts from m_targetDevice.Copy. Its data sections are replaced
			' below only when the write succeeds; on failure this copy is what Device returns.
			m_ResultDevice = m_targetDevice.Copy
			MyBase.m_LastError = ESDKLIBERROR.NO_ERROR

			' m_BeforeDeviceData captures DeviceDataB02 before any device read. WriteDeviceInfo
			' compares its Authentication with the target's after GetAuthData, and any difference
			' stops the run with CONFLICT_AUTHMODE_CHANGE. m_AfterDeviceData keeps the requested
			' DeviceData and is copied back into the target once the backup is saved.
			Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
			Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

			m_ExecuteResult = WriteDeviceInfo()

			RaiseEvent NextProgress(100)

			' The result is rebuilt from the pre-run DeviceDataB02 snapshot. Authentication,
			' boxes, address and admin settings are then taken from the target's DeviceDataB02 as
			' it stands after WriteDeviceInfo. Last of all, DeviceDataB02 is set to a copy of the
			' assembled DeviceData, so both sections end up holding the same state.
			If Me.m_ExecuteResult = True Then
				m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
				m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()

				m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
				m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
				m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()

				m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

				m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()

				m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
			End If

			' Raised after the result is assembled, so a handler reading Device and ExecuteResult
			' sees their final values.
			RaiseEvent TakEnd()
		End Sub

		''' <summary>
		''' デバイスにバックアップ情報を書き込む
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteDeviceInfo() As Boolean
			' Stays empty until the backup path is built. The Catch and Finally blocks tie restore
			' handling to this name being non-empty or the file existing.
			Dim Backupfilename As String = ""
			LastError = ESDKLIBERROR.NO_ERROR
			'-------------------------------------------------------------------
			'処理進捗通知(20%)
			'-------------------------------------------------------------------
			RaiseEvent NextProgress(20)

			'ログ書き込み開始
			myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

			'デバイスにコネクション要求
			If Not Connect(Me.m_DeviceManagementInfo) Then
				LastError = ESDKLIBERROR.CONNECT
				Return False
			End If
			'-------------------------------------------------------------------
			'処理進捗通知(30%)
			'-------------------------------------------------------------------
			RaiseEvent NextProgress(30)

			'ログイン要求
			If Not Login() Then
				LastError = ESDKLIBERROR.LOGIN
				Return False
			End If
			' The optional pause is in milliseconds and applies only when AFTER_LOGIN_WAIT is
			' nonzero; the same pause follows the unlock and the logout in the Finally block.
			If (AFTER_LOGIN_WAIT <> 0) Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

			'SDKのサポート機能にある情報を取得する
			If Not GetDeviceInfo_SupportFunction() Then
				LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
				Logout()
				myLogger.Close()
				Return False
			End If

			'--デバイス情報を取得する--------------------------------------------
			Try
				'デバイス占有要求
				If Not EnterDeviceLock() Then
					LastError = ESDKLIBERROR.DEVICE_LOCK
					Return False
				End If

				' Only Full and NearFull stop anything. Full always ends the run after an error
				' dialog. NearFull asks yes or no and ends with USER_CANCEL on No. Any other
				' status continues.
				Dim oAuditLogStatus As EAuditLogStatus
				If Not GetAuditLogStatus(oAuditLogStatus) Then
					LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If
				If oAuditLogStatus = EAuditLogStatus.Full Then
					Dim oMessageBox As New CMessageBox
					' progressSuspend and progressResume call Invoke on m_Parent. If Parent was
					' never set, that call throws, and the Catch below ends the run with False.
					progressSuspend()
					CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
					progressResume()
					LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				ElseIf oAuditLogStatus = EAuditLogStatus.NearFull Then
					Dim oMessageBox As New CMessageBox
					progressSuspend()

					Dim ret As DialogResult = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
					If ret = System.Windows.Forms.DialogResult.No Then
						progressResume()
						LastError = ESDKLIBERROR.USER_CANCEL
						Return False
					Else
						progressResume()
					End If
				End If

				'-------------------------------------------------------------------
				'処理進捗通知(40%)
				'-------------------------------------------------------------------
				RaiseEvent NextProgress(40)

				' No LastError is assigned here when these reads fail, so LastError keeps whatever
				' value it already holds.
				If Not GetAdminDataCommon() Then
					Return False
				End If
				If Not GetAuthData() Then
					Return False
				End If

				'現在の複合機状態との比較
				If Not Me.m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
					' The authentication just read no longer equals the snapshot Execute took
					' before the reads, so nothing is written.
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If

				' The security level and the market area must be equal in DeviceDataB02 and in the
				' requested DeviceData. The forced changes below read the security level from
				' DeviceDataB02.
				If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
					LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
					Return False
				End If

				If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
					LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
					Return False
				End If

				'-------------------------------------------------------------------
				'処理進捗通知(50%)
				'-------------------------------------------------------------------
				RaiseEvent NextProgress(50)

				'バックアップ情報を保存する
				Backupfilename = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.Backup)
				' The container holds the management info converted for the backup classes and the
				' whole target device, captured before DeviceData is reset and edited below. The
				' file name uses the host address with every colon replaced by an underscore,
				' because a colon cannot appear in a Windows file name.
				Dim oContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), _
																				   Me.m_targetDevice, _
																				   CBackupConst.EFunctionType.Backup)
				' On a failed save the path is cleared, so the Finally block does not point
				' SuperRestoreInfo at a file that was never written.
				Dim _ret As Boolean = CBackupDataFactory.SaveWithCryptoTo(oContainer, Backupfilename, m_CryptoKey)
				If _ret = False Then
					LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
					Backupfilename = ""
					Return False
				End If

				'バックアップをした時点のﾃﾞﾊﾞｲｽ構成情報とターゲットのケイパビリティから更新した情報を保存する
				Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy()

				'-------------------------------------------------------------------
				'処理進捗通知(60%)
				'-------------------------------------------------------------------
				RaiseEvent NextProgress(60)

				' Holds each write step's result. Every False is mapped to its own LastError code
				' before returning.
				Dim bRet As Boolean

				'外部の場合は、バックアップパスワードリセットを行わない
				bRet = True
				If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
					bRet = False
				End If

				'-------------------------------------------------------------------
				'( バックアップした情報から書き込み対象の情報へ編集する。 )
				'      強制変更処理
				'           ・複合機認証方式(セキュリティー中強制)
				'           ・From認証方式
				'-------------------------------------------------------------------
				'●複合機認証方式
				CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
				'●Fromアドレス
				CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)

				'-------------------------------------------------------------------
				'認証方式の変更
				'-------------------------------------------------------------------
				'●既存の情報クリア
				If Me.isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
					' Runs only when tracks were on before. If tracks go off, deletion uses the
					' box option, which is True only for E_Delete. If tracks stay on, deletion
					' always passes False.
					If Not Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
						'---TrackON→TrackOFF/UserOFF
						If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
							'ボックス削除
							bRet = DeleteTrackAll(True)
						Else
							bRet = DeleteTrackAll(False)
						End If
					Else
						bRet = DeleteTrackAll(False)
					End If
					If bRet = False Then
						LastError = ESDKLIBERROR.DELETE_TRACK
						Return False
					End If
				End If
				' Same rule for user authentication. It runs only when users were on before, and
				' the box option applies only when they go off.
				If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
					If Not isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
						'---UserON→UserOFF
						If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
							'ボックス削除
							bRet = DeleteUserAll(True)
						Else
							bRet = DeleteUserAll(False)
						End If
					Else
						bRet = DeleteUserAll(False)
					End If
					If bRet = False Then
						LastError = ESDKLIBERROR.DELETE_USER
						Return False
					End If
				End If

				'-------------------------------------------------------------------
				'認証方式を変更し、セキュリティー中強制を適応する。
				'-------------------------------------------------------------------
				'●認証方式
				bRet = WriteAuthentication()
				If bRet = False Then
					LastError = ESDKLIBERROR.SET_AUTHSETTING
					Return False
				End If

				'-------------------------------------------------------------------
				'情報の書き込みを行う前の環境消去作業
				'-------------------------------------------------------------------
				'●トラック
				If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					' After the new mode is written, tracks and users are deleted again whenever
					' the new mode uses them, before the lists are registered.
					bRet = DeleteTrackAll(False)
					If bRet = False Then
						LastError = ESDKLIBERROR.DELETE_TRACK
						Return False
					End If
				End If
				'●ユーザー情報
				If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					bRet = DeleteUserAll(False)
					If bRet = False Then
						LastError = ESDKLIBERROR.DELETE_USER
						Return False
					End If
				End If

				'-------------------------------------------------------------------
				'情報を書き込む
				'-------------------------------------------------------------------
				'バックアップした情報から認証情報を編集する。
				Dim oTrackIDLinkTable As Hashtable = New Hashtable()

				'●トラック
				If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					'トラックIDの振り直し
					Me.renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)

					'外部にてシンプルトラック使用時にシンプルトラックモードの変更があった場合、トラックデータの変換
					Me.convertTrackData(m_targetDevice)

					' Tracks are registered only when tracking is on both before and after.
					' renumberTrackID has already given them IDs "1" to "n" and filled
					' oTrackIDLinkTable with old-to-new pairs, and convertTrackData has adjusted
					' names and passwords.
					bRet = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
					If bRet = False Then
						LastError = ESDKLIBERROR.SET_TRACK
						Return False
					End If
					'-------------------------------------------------------------------
					'処理進捗通知(70%)
					'-------------------------------------------------------------------
					RaiseEvent NextProgress(70)

					' Counters are set after the settings. Their TrackID was renumbered together
					' with the setting, so the two match.
					bRet = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
					If bRet = False Then
						LastError = ESDKLIBERROR.SET_TRACK_COUNTER
						Return False
					End If
				End If
				'●ユーザ情報
				If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
					'-------------------------------------------------------------------
					'番号振りなおし(UserID)
					'-------------------------------------------------------------------
					'UserID(AuthNo)
					'----リンクパスワード(TrackID)
					'●トラックIDを削除する。トラックがONの時は振り直し
					If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
						' oTrackIDLinkTable is filled only when tracking was on before and after.
						' When tracking is on only in the new mode, the table is empty and every
						' user's track ID stays as it is. When the new mode has no tracking, every
						' user's track ID and name are cleared instead.
						Me.updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
					Else
						Me.clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
					End If

					'-------------------------------------------------------------------
					'番号振りなおし(AuthNo)
					'-------------------------------------------------------------------
					Me.renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, _
									  m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

					'-------------------------------------------------------------------
					'処理進捗通知(80%)
					'-------------------------------------------------------------------
					RaiseEvent NextProgress(80)

					'認証本体設定
					bRet = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
					' Users are registered after renumberAuthNo, so settings and counters use the
					' same new numbers.
					If bRet = False Then
						LastError = ESDKLIBERROR.SET_USERAUTH
						Return False
					End If

					'認証カウンタ
					bRet = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
					If bRet = False Then
						LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
						Return False
					End If

					' DeviceAuthMethod in DeviceDataB02 decides what is written. "CardAuth" writes
					' the user collection directly. "BiometricAuth" builds a list from the
					' backed-up users and an overwrite list made from the target. Any other value
					' writes nothing and leaves bRet True from the counter step.
					If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
						'認証データ(バックアップ取得時にターゲットデバイスから取得した唯一の情報を復元する)
						bRet = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
					ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
						'認証データ(生体の場合、AddではなくModifyを行う必要があるため、Overwriteデータを作成する。)
						Dim oOverwriteUserCollection As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)

						Dim oRegistUserCollection As CUserInfoCollection = Nothing
						oRegistUserCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oOverwriteUserCollection)
						bRet = WriteUserAuthData(oRegistUserCollection)
					Else
						'do noting
					End If
					If bRet = False Then
						LastError = ESDKLIBERROR.SET_USERAUTH_DATA
						Return False
					End If

					'●ボックスのオーナーをPrivate(User)にする。
					bRet = Me.ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
					' Boxes whose attribute is "Private" in the backed-up box list get users as
					' owners. Server indexes come from the backed-up server list.
					If bRet = False Then
						LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
						Return False
					End If

					'●パブリックユーザ
					bRet = Me.WritePublicUser()
					' A failure here is reported as SET_AUTHSETTING, the same code as the
					' authentication write.
					If bRet = False Then
						LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return False
					End If
				End If

				'●(外部/シンプル時)シンプルトラックモードが使用されている場合、グループボックスのオーナーを設定し直す
				If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
					' Runs whenever the new mode has a simple track mode, whether or not the user
					' block above ran.
					bRet = Me.ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					If bRet = False Then
						LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
						Return False
					End If
				End If

				'-------------------------------------------------------------------
				'機能設定(NW前)の書き込み
				'-------------------------------------------------------------------
				If Not WriteOperationLevelSetting() Then
					' A failure writing operation-level settings is reported as GET_OPTION.
					LastError = ESDKLIBERROR.GET_OPTION
					Return False
				End If

				'-------------------------------------------------------------------
				'処理進捗通知(90%)
				'-------------------------------------------------------------------
				RaiseEvent NextProgress(90)

				' バックアップデータを消す
				File.Delete(Backupfilename)

				'-------------------------------------------------------------------
				'情報を取得する(NWの後)
				'-------------------------------------------------------------------
				'認証設定  ---------------------------------------------------------
				bRet = GetAuthData()
				' Read-back starts after the backup file is deleted. Address data is read only
				' when ProductionPrint is loaded, and admin data only when Function_F is loaded.
				If bRet = False Then
					Return False
				End If
				If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.ProductionPrint) Then
					'代行入力  ---------------------------------------------------------
					bRet = GetAddressData()
					If bRet = False Then
						Return False
					End If
				End If
				If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Function_F) Then
					'機能設定  ---------------------------------------------------------
					bRet = GetAdminData()
					If bRet = False Then
						Return False
					End If
				End If

				'-------------------------------------------------------------------
				'処理進捗通知(98%)
				'-------------------------------------------------------------------
				RaiseEvent NextProgress(98)

				'ボックス一覧を取得する。
				bRet = GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.[User].MaxNumberOfBox))
				' The size passed to the box read comes from the backed-up User MaxNumberOfBox,
				' converted with Convert.ToInt32.
				If bRet = False Then
					Return False
				End If

				'書き込み対象外の情報を戻す。
				Me.m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

				If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.ProductionPrint) Then
					'-------------------------------------------------------------------
					'取得した情報より、Fromアドレスのボックス名を再取得する。
					'-------------------------------------------------------------------
					CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					' Box names in the abbreviations and program keys are refreshed from the new
					' box list before the address section is copied to the result.
					CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					'-------------------------------------------------------------------
					'書き込み対象外の情報を戻す。
					'-------------------------------------------------------------------
					Me.m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
				End If
				Return True

			Catch ex As Exception
				' File.Exists returns False for an empty name. So only an exception raised after
				' the backup file exists, with no code set yet, becomes SET_AUTHSETTING; any code
				' already set is kept.
				If LastError = ESDKLIBERROR.NO_ERROR AndAlso System.IO.File.Exists(Backupfilename) Then
					LastError = ESDKLIBERROR.SET_AUTHSETTING
				End If
				Return False
			Finally
				' Any Return inside the Try, and any exception, still reaches here. The lock is
				' released, then status is read, then logout follows, in that order. Failures
				' before the Try skip this block, including the log footer; a support-function
				' failure logs out and closes the log itself.
				Try
					' 例外発生によってプログラム側で中断した時は異常終了
					If (MyBase.LastError <> ESDKLIBERROR.NO_ERROR) Then
						' On a failure after the backup path was kept, SuperRestoreInfo is enabled
						' and given the backup's file name without its folder.
						If (Not Backupfilename.Equals("")) Then
							m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
							Dim fi As New System.IO.FileInfo(Backupfilename)
							m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
						End If

						' The four conflict codes log "ConflictData"; every other error code calls
						' GetLastOpenApiError.
						Select Case MyBase.LastError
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

					'デバイスの占有解除
					ExitDeviceLock()
					If (AFTER_LOGIN_WAIT <> 0) Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
					' The device status is read between releasing the lock and logging out.
					GetDeviceStatus()
					'ログアウト
					Logout()
					If (AFTER_LOGIN_WAIT <> 0) Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

					'ログ書き込み完了
					If MyBase.LastError = ESDKLIBERROR.NO_ERROR Then
						' The footer reports success only when LastError is still NO_ERROR at this
						' point.
						myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
					Else
						myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
					End If

					'ログ書き込み終了
					myLogger.Close()

				Catch ex As Exception
				End Try
			End Try
		End Function

#End Region

#End Region

		''' <summary>
		''' シンプルトラックモードが"TrackOnlyTrackPass"と"TrackOnlyTrackName"の間で変更された場合に、トラックデータを変換する
		''' </summary>
		''' <param name="device">対象デバイスデータ</param>
		Private Sub convertTrackData(ByVal device As CDevice)
			'設定の変換が必要な以下のケースの場合、変換処理を実行する
			Dim bConvertFlg As Boolean = False
			' Acts only on a switch between the Password and Account simple track modes, going
			' from DeviceDataB02 (before) to DeviceData (after). Every other pair returns with the
			' tracks unchanged.
			Dim sourceMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
			Dim targetMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

			If sourceMode = CAuthSetting.ETrackModeSimple.Password And targetMode = CAuthSetting.ETrackModeSimple.Account Then
				bConvertFlg = True
			ElseIf sourceMode = CAuthSetting.ETrackModeSimple.Account And targetMode = CAuthSetting.ETrackModeSimple.Password Then
				bConvertFlg = True
			End If

			If Not bConvertFlg Then Return

			Dim trackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

			' Example: for Password to Account, a track with password "P" gets the name "P" and
			' empty info. For Account to Password, a track named "N" gets "N" as both its password
			' and its info.
			For i As Integer = 0 To trackInfoCollection.Count - 1
				If targetMode = CAuthSetting.ETrackModeSimple.Account Then
					'by パスワードの場合、トラック名にトラックパスワードを設定する
					trackInfoCollection(i).TrackSetting.TrackName = trackInfoCollection(i).TrackSetting.TrackPassword
					trackInfoCollection(i).TrackSetting.TrackInfo = ""
				Else
					'by トラック名の場合、トラックパスワード、部課情報にトラック名を設定する
					trackInfoCollection(i).TrackSetting.TrackPassword = trackInfoCollection(i).TrackSetting.TrackName
					trackInfoCollection(i).TrackSetting.TrackInfo = trackInfoCollection(i).TrackSetting.TrackName
				End If
			Next
		End Sub

#Region " ボックスオーナーの変更 "
		'''***************************************************************************************
		''' <summary>
		''' ChangeUserBoxOwnerコマンドを実行し、ボックスオーナーの変更を行う。
		''' <para>	ボックス種別が「Private」のボックスをPrivate(User)設定に変更する。</para>
		''' </summary>
		''' <remarks>
		''' </remarks>
		'''***************************************************************************************
		''' <summary>ボックス属性をPrivate(User)に指定し、該当するボックスのオーナーを変更する</summary>
		''' <param name="oUserBoxList"></param>
		''' <param name="oUserInfoCollection"></param>
		''' <param name="oAuthenticationServerInfoList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
			Dim iResponseTimeout As Integer = 0
			Dim iIntervalTime As Integer = 1000
			' Starts True. It turns False only on a refused request when CanContinueBoxChange is
			' False, or on an exception. A refused box that may be skipped leaves the result True.
			ChangeBoxTypeToPrivate = True
			Dim iServerIndex As Int16

			'Trackのindexを求める
			Dim Indexer As New System.Collections.Hashtable
			Try
				' Maps server name to an Int16 index for entries with IsEntry set. A later entry
				' with the same name overwrites the earlier one, and a Nothing list leaves the map
				' empty.
				If Not oAuthenticationServerInfoList Is Nothing Then
					For Each oAuth As CAuthenticationServerInfo In oAuthenticationServerInfoList
						If oAuth.IsEntry Then
							Indexer(oAuth.ServerName) = Convert.ToInt16(oAuth.Index)
						End If
					Next
				End If

				For i As Integer = 0 To oUserBoxList.Count - 1
					Dim oBoxInfo As CBoxInfo = oUserBoxList(i)

					'Private
					If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
						Dim requestData As String
						' A ServerIndex element is added to the owner info only when the box's
						' server name is in the map; for example, index 2 sends
						' <ServerIndex>2</ServerIndex>. The user name is escaped with
						' SecurityElement.Escape, while the keys and the BoxID are inserted as
						' they are.
						If Indexer.Contains(oBoxInfo.ServerName) Then
							iServerIndex = Convert.ToInt16(Indexer(oBoxInfo.ServerName))
							requestData = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
														m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", iServerIndex.ToString), oBoxInfo.BoxID)
						Else
							requestData = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
														m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), "", oBoxInfo.BoxID)
						End If

						' The request is logged with the authentication key masked; the response
						' is logged as received.
						myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", MaskAuthKey(requestData))

						Dim responseData As String = m_Req.Request("AppReqChangeUserBoxOwner", iResponseTimeout, iIntervalTime, requestData)

						myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", responseData)

						' m_Response keeps the latest response. m_Fault is set only from refused
						' ones, so LastSdkErrorInfo and LastOpenAPIErrorDetail describe the last
						' refusal.
						m_Response = responseData

						If (CMessageUtility.IsAck(responseData, m_MessageNamespace) = False) Then
							m_Fault = CMessageUtility.GetFault(responseData, m_MessageNamespace)
							log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)

							' CanContinueBoxChange decides whether one refused box ends the loop
							' or only skips that box.
							If CanContinueBoxChange = False Then
								Return False
							Else
								Continue For
							End If
						End If

						log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
					End If
				Next
			Catch e As Exception
				' An exception anywhere in the loop returns False. Owner changes already sent for
				' earlier boxes are not undone.
				ChangeBoxTypeToPrivate = False
				log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
			End Try
		End Function

		''' <summary>ボックス属性をPrivate(Group)に指定し、該当するボックスのオーナーをユーザでないものに変更する</summary>
		''' <param name="oUserBoxList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
			Dim iResponseTimeout As Integer = 0
			Dim iIntervalTime As Integer = 1000
			' Same request and continue rules as ChangeBoxTypeToPrivate, applied to boxes whose
			' attribute is "Group".
			ChangeBoxTypeToGroup = True

			Try
				For i As Integer = 0 To oUserBoxList.Count - 1
					Dim oBoxInfo As CBoxInfo = oUserBoxList(i)

					If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
						' The owner becomes a Track whose user name and TrackID are both the box's
						' TrackID, with ServerIndex fixed at 1 and no escaping of the TrackID.
						Dim requestData As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
														m_AuthKey, m_LockKey, oBoxInfo.TrackID, oBoxInfo.TrackID, oBoxInfo.BoxID)
						myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", MaskAuthKey(requestData))

						Dim responseData As String = m_Req.Request("AppReqChangeUserBoxOwner", iResponseTimeout, iIntervalTime, requestData)

						myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", responseData)

						m_Response = responseData

						If (CMessageUtility.IsAck(responseData, m_MessageNamespace) = False) Then
							m_Fault = CMessageUtility.GetFault(responseData, m_MessageNamespace)
							' Success and failure are logged under "ChangeBoxTypeToPrivate_Group",
							' with the box ID and track ID.
							log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)

							If CanContinueBoxChange = False Then
								Return False
							Else
								Continue For
							End If
						End If

						log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
					End If
				Next
			Catch e As Exception
				ChangeBoxTypeToGroup = False
				log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
			End Try
		End Function

		''' <summary>ユーザボックスのオーナーをパプリックに変更する</summary>
		''' <param name="oUserBoxList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
			Dim iResponseTimeout As Integer = 0
			Dim iIntervalTime As Integer = 1000
			' Same request and continue rules as the other owner changes, applied to "Group" and
			' "Private" boxes, whose owner becomes Public.
			ChangeBoxTypeToPublic = True

			Try
				For i As Integer = 0 To oUserBoxList.Count - 1
					Dim oBoxInfo As CBoxInfo = oUserBoxList(i)

					If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
						Dim TrackID As String

						' Private boxes send TrackID "1", while Group boxes keep their own
						' TrackID.
						If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
							TrackID = "1" '初期値
						Else
							TrackID = oBoxInfo.TrackID
						End If

						Dim requestData As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
														m_AuthKey, m_LockKey, TrackID, oBoxInfo.BoxID)

						myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", MaskAuthKey(requestData))

						Dim responseData As String = m_Req.Request("AppReqChangeUserBoxOwner", iResponseTimeout, iIntervalTime, requestData)

						myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", responseData)

						m_Response = responseData

						If (CMessageUtility.IsAck(responseData, m_MessageNamespace) = False) Then
							m_Fault = CMessageUtility.GetFault(responseData, m_MessageNamespace)
							log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")

							If CanContinueBoxChange = False Then
								Return False
							Else
								Continue For
							End If
						End If

						log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
					End If
				Next
			Catch e As Exception
				ChangeBoxTypeToPublic = False
				log("ChangeBoxTypeToPublic", False, "Exception", "Public")
			End Try
		End Function

		''' <summary>ログ出力用に要求電文中の認証キーを伏せる</summary>
		''' <param name="requestData">要求電文</param>
		''' <returns>認証キーを伏せた要求電文</returns>
		''' <remarks></remarks>
		Private Function MaskAuthKey(ByVal requestData As String) As String
			' Convert.ToString turns a Nothing key into "", so without a key the text comes back
			' unchanged. Otherwise every occurrence of the key's text becomes eight asterisks; for
			' example, <AuthKey>abc</AuthKey> becomes <AuthKey>********</AuthKey>.
			Dim authKey As String = Convert.ToString(m_AuthKey)
			If requestData Is Nothing OrElse String.IsNullOrEmpty(authKey) Then
				Return requestData
			End If
			Return requestData.Replace(authKey, "********")
		End Function

#End Region

#Region " トラック情報の補正 "
		''' <summary>トラックIDの振り直し</summary>
		''' <param name="oTrackInfoCollection">対象となるトラック情報のコレクション</param>
		''' <param name="oTrackIDLinkTable">リンク情報が登録されるテーブル</param>
		''' <remarks>ここでのリンク情報は、「旧トラックID」を「新トラックID」になおすために使われる</remarks>
		Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
			' IDs follow list position. Old IDs "5" and "9" become "1" and "2", and the table gets
			' "5" to "1" and "9" to "2". If an old ID appears twice, the later pair overwrites the
			' earlier one. Every track is marked Modified.
			For i As Integer = 0 To oTrackInfoCollection.Count - 1
				Dim oldTrackID_Number As String = oTrackInfoCollection(i).TrackSetting.TrackID
				Dim TrackID_Number As String = (i + 1).ToString()
				oTrackInfoCollection(i).TrackSetting.TrackID = TrackID_Number
				oTrackInfoCollection(i).TrackCounter.TrackID = TrackID_Number
				oTrackInfoCollection(i).EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
				oTrackIDLinkTable.Item(oldTrackID_Number) = TrackID_Number
			Next

		End Sub
#End Region

#Region " ユーザ情報の補正 "
		''' <summary>トラックIDの読み替え</summary>
		''' <param name="oUserInfoCollection">対象となるユーザ一覧</param>
		''' <param name="oLinkHash">トラック番号の変換情報</param>
		''' <remarks></remarks>
		Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
			' An empty or Nothing track ID is skipped, and an ID with no entry in the table is
			' left as it is.
			For i As Integer = 0 To oUserInfoCollection.Count - 1
				Dim currentTrackID As String = oUserInfoCollection(i).AuthUserSetting.TrackID
				If currentTrackID Is Nothing OrElse currentTrackID.Equals("") Then
					Continue For
				End If
				'置き換える
				If oLinkHash.ContainsKey(currentTrackID) Then
					oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(currentTrackID))
				End If
			Next

		End Sub

		''' <summary>トラックIDのクリア</summary>
		''' <param name="oUserInfoCollection">対象となるユーザ一覧</param>
		''' <param name="oLinkHash">トラック番号の変換情報</param>
		''' <remarks></remarks>
		Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
			' Clears every user's track ID and track name; the oLinkHash table is not read.
			For i As Integer = 0 To oUserInfoCollection.Count - 1
				oUserInfoCollection(i).AuthUserSetting.TrackID = ""
				oUserInfoCollection(i).AuthUserSetting.TrackName = ""
			Next

		End Sub

		''' <summary>認証番号の振り直し</summary>
		''' <param name="oUserInfoCollection">対象となるユーザ一覧</param>
		''' <param name="sAuthType">変更先の認証方式(DevSrv/DevSrvAndWSa/DevAndExt)</param>
		''' <remarks></remarks>
		Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)
			Dim iStartNo As Integer = 0
			' For "DeviceAndExtServer", three users get "30001", "30002" and "30003". An sAuthType
			' of Nothing throws on Equals before any number is set.
			If sAuthType.Equals("DeviceAndExtServer") Then
				'外部の場合は番号選択
				iStartNo = 30000
			End If

			For i As Integer = 0 To oUserInfoCollection.Count - 1
				' Each user's number is the start number plus its list position plus one, set in
				' both the setting and the counter. For example, three users get "1", "2" and "3".
				Dim AuthNo_Number As String = (iStartNo + i + 1).ToString()
				oUserInfoCollection(i).AuthUserSetting.AuthNo = AuthNo_Number
				oUserInfoCollection(i).AuthCounter.AuthNo = AuthNo_Number
				' Every user is marked Modified, so the registration step treats the whole list as
				' changed.
				oUserInfoCollection(i).EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
			Next
		End Sub
#End Region

#Region " IExecutableインタフェース実装 "
		''' <summary>
		''' 処理結果ﾃﾞｰﾀ取得プロパティ
		''' </summary>
		''' <value>処理結果ﾃﾞｰﾀを設定する。</value>
		''' <returns>処理結果ﾃﾞｰﾀを返す。</returns>
		''' <remarks></remarks>
		Public Property Device() As CDevice Implements IComExecutable.Device
			Get
				' Returns the result device that Execute assembles. Setting it replaces the result
				' until Execute runs again.
				Return m_ResultDevice
			End Get
			Set(ByVal Value As CDevice)
				m_ResultDevice = Value
			End Set
		End Property

		''' <summary>
		''' ｴｸｾｷｭｰﾄﾒｿｯﾄﾞ実行結果取得プロパティ
		''' </summary>
		''' <value></value>
		''' <returns>処理結果を返す</returns>
		''' <remarks></remarks>
		Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
			Get
				Return m_ExecuteResult
			End Get
		End Property
		''' <summary>
		''' <para>GUIのコントロール操作許可を行うためのフォーム。</para>
		''' <para>進捗通知を行うフォームがParentとして与えられる前提での仕様。</para>
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
			Get
				Return m_Parent
			End Get
			Set(ByVal value As System.Windows.Forms.Form)
				m_Parent = value
			End Set
		End Property

		Public Event PauseProgress(ByVal bAllowResume As Boolean) Implements IComExecutable.PauseProgress

		Public Event TakEnd() Implements IComExecutable.TakEnd

		Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
			Get
				Return Me.m_DeviceManagementInfo
			End Get
			Set(ByVal value As CDeviceManagementInfo)
				Me.m_DeviceManagementInfo = value
			End Set
		End Property

		''' <summary>SDKのエラーコード</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
			Get
				' CInt converts the fault code text; text that is not numeric throws
				' InvalidCastException.
				Return CInt(m_Fault.faultcode)
			End Get
			Set(ByVal value As Integer)
				m_Fault.faultcode = CStr(value)
			End Set
		End Property

		''' <summary>シーケンスのエラー情報</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
			Get
				Return m_LastError
			End Get
			Set(ByVal value As ESDKLIBERROR)
				m_LastError = value
			End Set
		End Property

		''' <summary>OpenAPIのエラー詳細</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
			Get
				' Returns "" until a refused response has set m_Fault.
				If m_Fault Is Nothing Then Return ""
				Return m_Fault.faultstring
			End Get
			Set(ByVal Value As String)
				m_Fault.faultstring = Value
			End Set
		End Property

		''' <summary>
		''' Raised with the set percentages of the sequence as Double values: 10 to 98, then 100
		''' from Execute.
		''' </summary>
		Public Event NextProgress(ByVal position As Double) Implements IComExecutable.NextProgress


		Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
			' True as soon as any of Device_B01, Address_A01 or Function_F is configured to load
			' from the device.
			If isLoadFromDevice(_DeviceManagementInfo, EFunction.Device_B01) = True Then Return True
			If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address_A01) = True Then Return True
			If isLoadFromDevice(_DeviceManagementInfo, EFunction.Function_F) = True Then Return True
			Return False
		End Function

		Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
										   ByVal _Function As CEnumDefine.EFunction) As Boolean

			' A function counts only when DoLoad is True and its load option is Device; any other
			' combination returns False.
			Dim oLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
			If oLoadConfig.DoLoad = True AndAlso oLoadConfig.LoadOption = CEnumDefine.ELoadOption.Device Then
				Return True
			End If
			Return False
		End Function

#End Region

		''' <summary>
		''' Raises PauseProgress(False) first, then disables the parent form on its own thread.
		''' progressResume does the reverse: it enables the form, then raises PauseProgress(True).
		''' </summary>
		Private Sub progressSuspend()
			RaiseEvent PauseProgress(False) '退避

			Me.m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), New Object() {False})
		End Sub

		Private Sub progressResume()
			Me.m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), New Object() {True})

			RaiseEvent PauseProgress(True) '復帰
		End Sub

		Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
			Get
				' Returns "" when no logger exists; otherwise returns the logger's file name.
				If myLogger Is Nothing Then Return ""
				Return myLogger.FileName
			End Get
		End Property


		Private Sub ParentEnable(ByVal IsEnable As Boolean)
			Me.m_Parent.Enabled = IsEnable
		End Sub
		Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

		''' <summary>
		''' Must be set before Execute to affect the deletion step. It has no getter, and any value
		''' other than E_Delete keeps boxes.
		''' </summary>
		Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
			Set(ByVal value As EUserBoxDeleteOption)
				myBoxDeleteOption = value
			End Set
		End Property
	End Class
End Namespace
