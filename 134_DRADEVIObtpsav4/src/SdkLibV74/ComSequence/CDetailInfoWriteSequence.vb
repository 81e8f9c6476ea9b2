' Writes locally edited device details back to one device and then reads the device state back.
' The edited data covers authentication users and tracks, address entries, program keys, S/MIME
' data, boxes and related permanent settings. Execute calls WriteDeviceInfo, which connects, logs
' in, takes the device lock when needed and checks the audit log. It then writes HDD admin data,
' authentication data and address data in that order, each main part paired with a VLAN part when
' VLAN is enabled. Each writer sends either per-item commands or a package transfer, chosen by
' comparing list sizes with FileWriteCount; package transfers register DevRptCallBack and poll
' m_ReceivedRptCallback, m_PackageWriteResult and m_CountDownValue until the device reports the
' last file. Afterwards Execute marks address entries that failed, copies the read-back data into
' the result device and saves the cache file.
Imports System.IO
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV74.AssetDeliveryMessage
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Converter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box


Imports DRADEVIO.bt.psa.v4.Utility


Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DeviceInfo
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV74.ComSequence
	''' <summary>
	''' 詳細情報書込みのシーケンス処理
	''' </summary>
	''' <remarks></remarks>
	Public Class CDetailInfoWriteSequence
		Inherits CSdkSequence
		Implements IComExecutable

		Public Event OnProgress(ByVal percentage As Integer)

		''' <summary>書込み対象のデバイス</summary>
		Dim m_ResultDevice As CDevice

		''' <summary>暗号化キー</summary>
		Dim m_CryptoKey As String

		''' <summary>デバイスロックが必要かどうか</summary>
		Dim m_DeviceLockRequire As Boolean

		''' <summary>モード操作が実行されたかどうか</summary>
		Dim IsModedOperation As Boolean = False

		''' <summary>DevReqManager</summary>
		Private m_DevReqManager As DevReqManager

		''' <summary>This property is set to true if the DevRptCallBack is called .</summary>
		Dim m_ReceivedRptCallback As Boolean = False

		''' <summary>Device Report Callback Timeout</summary>
		Private Const CALLBACK_TIMEOUT As Integer = 600


		''' <summary>実行結果</summary>
		Private m_ExecuteResult As Boolean
		''' <summary>
		''' Owner form for the audit-log message boxes. progressSuspend and progressResume disable
		''' and re-enable it around the near-full question. It is set only through the Parent
		''' property, so assign it before Execute whenever the device may report a full or near-full
		''' audit log.
		''' </summary>
		Private m_Parent As Form
		''' <summary>1000件以上か.</summary>
		Private m_PackageWriteResult As Boolean = False
		'1000件以上の場合の残り時間.
		Private m_CountDownValue As Integer

		'総数.
		Private m_nAbbrTargetCount As Integer = 0
		''' <summary>
		''' Per-category target counts. DevRptCallBack derives an executed count as target minus the
		''' reported failures; for example, a target of 1200 with 3 uncounted errors gives 1197.
		''' </summary>
		Private m_nGroupAbbrTargetCount As Integer = 0
		Private m_nProgramKeyTargetCount As Integer = 0
		Private m_nUserTargetCount As Integer = 0
		Private m_nUserAuthDataTargetCount As Integer = 0
		Private m_nTrackTargetCount As Integer = 0
		'完了数.
		Private m_nAbbrExecutedCount As Integer = 0
		''' <summary>
		''' Executed counts, overwritten by DevRptCallBack on each result report of their category.
		''' The abbreviation, group and program key counts are also passed to the package delete and
		''' write calls in WriteAddressDataByPackage and its VLAN twin, so their values at that
		''' moment go with the queued data.
		''' </summary>
		Private m_nGroupAbbrExecutedCount As Integer = 0
		Private m_nProgramKeyExecutedCount As Integer = 0
		Private m_nUserExecutedCount As Integer = 0
		Private m_nUserAuthDataExecutedCount As Integer = 0
		Private m_nTrackExecutedCount As Integer = 0

		Private myBoxDeleteOption As EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

#Region "New"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <param name="_TargetDevice">書込み対象のデバイス</param>
		''' <param name="_LogFolder">ログ格納先</param>
		''' <param name="_DataFolder">データ格納先</param>
		''' <param name="_CryptoKey">暗号化キー</param>
		''' <remarks></remarks>
		Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
		  ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
			MyBase.New(_LogFolder, _DataFolder)

			' Kept only to pass to CLocalFileConctol.SaveToCacheFile at the end of a successful
			' Execute.
			m_CryptoKey = _CryptoKey

			' Stores the object returned by Copy() instead of _TargetDevice itself. All later
			' marking, version updates and read-backs act on this stored object.
			m_targetDevice = _TargetDevice.Copy()

			' Controls private user box creation after user registration. WriteDeviceInfo turns it
			' off when the device demands password agreement or reports no HDD, whatever the
			' caller passed.
			m_CreateUserBoxAuto = _CreateUserBoxAuto
			m_BoxNameToUserName = _BoxNameToUserName

			' Stays False until checkDeviceLockRequire runs inside WriteDeviceInfo.
			m_DeviceLockRequire = False

		End Sub
#End Region

		''' <summary>
		''' 実行処理
		''' </summary>
		''' <remarks></remarks>
		Public Sub Execute() Implements IComExecutable.Execute
			Dim i As Integer = 0
			Dim nCount As Integer = 0
			' Runs the whole job synchronously and blocks the calling thread, including package
			' waits that can last minutes. DoEvents lets the UI repaint once before the blocking
			' sequence starts. m_DeviceManagementInfo must already be set through the
			' DeviceManagementInfo property, because this method reads it and passes it to
			' WriteDeviceInfo. TakEnd is raised in Finally, so listeners receive it on success,
			' failure and swallowed exceptions alike.
			Try

				System.Windows.Forms.Application.DoEvents()
				RaiseEvent NextProgress(10)

				'デバイスデータがないとき
				If (m_targetDevice Is Nothing) Then
					m_ExecuteResult = False
				End If

				' The result starts as a copy taken before the write. If the write fails, the
				' result stays this pre-write copy, because the replacements below run only on
				' success.
				m_ResultDevice = m_targetDevice.Copy()
				' WriteDeviceInfo reassigns m_targetDevice to the same object, snapshots its B01
				' and DeviceData parts and reads the device back into its B02 parts. Its Boolean
				' becomes ExecuteResult.
				m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)

				' Progress reaches 100 before the post-processing, so the bar is already full
				' while failure marking and the cache file save run.
				RaiseEvent NextProgress(100)
				' Post-processing runs only after full success. A failed write leaves the target's
				' B02 data and the cache file untouched by this method.
				If m_ExecuteResult = True Then
					'SparrowSFPでない場合のみ処理を行う
					If CDevice.IsSparrow_1_2_SFP_Device(m_DeviceManagementInfo.SysObjectId) = False Then
						'失敗したアドレスのリストを作成する
						' 前提：ローカルからデバイスへのアドレス帳書込みが完了している
						' 条件： 
						'   １。デバイスとアドレス帳書込み処理結果ローカルファイルの
						'       アドレス帳No、短縮名一致
						'   ２。アドレス帳への書込みができなかった
						' 最後に最新のローカルアドレス帳書込み処理結果ファイルを
						' デバイスに保存する
						If m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount >= 0 Then
							' Resets the failure counter before the recount below. A negative
							' counter is left as it is.
							m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount = 0
						End If
						' For every local entry flagged IsWriteFailDuringJobExecution, each B02
						' entry with the same AbbrNo is overwritten with a copy of the local entry
						' and counted. Example: local entry 0012 is flagged and B02 holds 0012 at
						' any position; that B02 item is replaced and ItemFailedCount goes from 0
						' to 1. The saved B02 data then carries the local version of every entry
						' the device did not accept.
						For i = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
							If m_targetDevice.DeviceData.Address.AbbrCollection.Item(i).IsWriteFailDuringJobExecution = True Then
								'デバイスの情報から、書き込みできなかったデータのm_intPossibleItemCountを+1する。
								For nCount = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
									' AbbrNo values are compared as strings, so both collections
									' must use the same number format; "12" and "0012" would not
									' match.
									If m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(nCount).AbbrNo = _
										  m_targetDevice.DeviceData.Address.AbbrCollection.Item(i).AbbrNo Then

										'Item(i)と全く同じオブジェクトを作る
										m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(nCount) = _
											  m_targetDevice.DeviceData.Address.AbbrCollection.Item(i).Copy()

										' Counted once per matching B02 entry. If B02 held the
										' same AbbrNo twice, both items would be replaced and
										' counted.
										m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount += 1
									End If
								Next
							End If
						Next

						' The VLAN address book gets the same failure marking, from DeviceDataVLAN
						' into DeviceDataB02VLAN.
						If m_targetDevice.IsVLANEnable = True Then
							If m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemFailedCount >= 0 Then
								m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemFailedCount = 0
							End If

							For i = 0 To m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Count - 1
								If m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Item(i).IsWriteFailDuringJobExecution = True Then
									'デバイスの情報から、書き込みできなかったデータのm_intPossibleItemCountを+1する。
									For nCount = 0 To m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Count - 1
										If m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Item(nCount).AbbrNo = _
											  m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Item(i).AbbrNo Then

											'Item(i)と全く同じオブジェクトを作る
											m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Item(nCount) = _
												  m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Item(i).Copy()

											m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemFailedCount += 1
										End If
									Next
								End If
							Next
						End If
					End If

					' Admin info and admin settings always go into the result. Authentication and
					' address data go in only for functions whose load config has DoLoad set (see
					' isDoLoad).
					m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()

					m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

					If m_targetDevice.IsVLANEnable = True Then
						If isDoLoad(m_DeviceManagementInfo, EFunction.Authentication) = True Then
							' With VLAN enabled, both the main and the VLAN authentication blocks
							' come from the read-back data.
							m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
							m_ResultDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()
						End If

						If isDoLoad(m_DeviceManagementInfo, EFunction.Address) = True Then
							m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
							m_ResultDevice.DeviceDataB02VLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy()
						End If

						'TonerManagement以外はすべてDeviceData(1)にコピー
						m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
						' Box data has just been copied into the result's B02. Here the whole B02
						' block becomes the result's DeviceData, so the result's working data
						' equals the device state read back during the write.
						m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
						' The VLAN working data is replaced the same way from DeviceDataB02VLAN.
						m_ResultDevice.DeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy()
					Else
						If isDoLoad(m_DeviceManagementInfo, EFunction.Authentication) = True Then
							m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
						End If

						If isDoLoad(m_DeviceManagementInfo, EFunction.Address) = True Then
							m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
						End If

						'TonerManagement以外はすべてDeviceData(1)にコピー
						m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
						m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
					End If
					' The cache file is written from m_targetDevice, not from m_ResultDevice, so
					' it includes the failure marks made above. The crypto key given to the
					' constructor is passed through.
					CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
				End If
			Catch ex As Exception

			Finally
				RaiseEvent TakEnd()
			End Try
		End Sub

		''' <summary>
		''' 詳細情報の書込み処理を行う
		''' </summary>
		''' <param name="_Device">書込み対象のデバイス</param>
		''' <param name="m_DeviceManagementInfo">デバイス管理情報</param>
		''' <returns>成功/失敗</returns>
		''' <remarks></remarks>
		Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
			' Any failing step returns False at once, with LastError set wherever the step defines
			' a code. The Finally block then releases what was acquired: device lock first, then
			' login, then the log. The isLogin and isDeviceLock flags make sure only what was
			' really acquired gets released.
			Dim auditLogStatus As EAuditLogStatus

			m_targetDevice = _Device
			' B01 and DeviceData are snapshotted into the before/after fields before any device
			' traffic. B01 is also the reference that the authentication writers compare the
			' freshly read B02 setting against.
			m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
			m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
			m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB01VLAN.Copy()
			m_AfterDeviceDataVLAN = m_targetDevice.DeviceDataVLAN.Copy()
			' Reset here so the Finally block can tell whether any step recorded an error and then
			' fetch the OpenAPI error details.
			LastError = ESDKLIBERROR.NO_ERROR
			m_DeviceManagementInfo = m_DeviceManagementInfo

			' Progress 20 marks the start of device traffic. Later steps raise 40, 50 and 90, and
			' Finally raises 100.
			RaiseEvent NextProgress(20)

			Dim isConnected As Boolean = False
			Dim isLogin As Boolean = False
			Dim isDeviceLock As Boolean = False

			Try
				'接続
				If Not Connect(m_DeviceManagementInfo) Then
					LastError = ESDKLIBERROR.CONNECT
					Return False
				End If
				isConnected = True

				'ログイン
				If Not Login() Then
					LastError = ESDKLIBERROR.LOGIN
					Return False
				End If
				isLogin = True

				' AFTER_LOGIN_WAIT is given to Thread.Sleep, so it counts milliseconds. It is
				' applied after login and on both sides of logout; zero disables every pause.
				If AFTER_LOGIN_WAIT <> 0 Then
					System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
				End If

				' Reads the common admin data. The checks below read B02 admin settings (password
				' agreement, HDD), so this read must come first.
				If Not GetAdminDataCommon() Then
					Return False
				End If

				If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() OrElse _
				  Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
					' Private box creation is disabled when the device demands password agreement
					' or reports no HDD, whatever the constructor received.
					m_CreateUserBoxAuto = False
				End If

				'デバイスロックが必要かどうか判定する
				checkDeviceLockRequire()
				' checkDeviceLockRequire sets m_DeviceLockRequire from the pending changes. With
				' the lock held, the address step later uses WriteAddressData; without it,
				' WriteAddressData_ActiveJobChk.
				If m_DeviceLockRequire Then
					' If the lock cannot be entered, the write ends with DEVICE_LOCK before any
					' data has changed on the device.
					If Not EnterDeviceLock() Then
						LastError = ESDKLIBERROR.DEVICE_LOCK
						Return False
					End If
					' Set only after the lock succeeded, so Finally calls ExitDeviceLock only for
					' a lock that was really entered.
					isDeviceLock = True
				End If

				'監査ログの状態を確認する
				If Not GetAuditLogStatus(auditLogStatus) Then
					LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				' A full audit log stops the write after an error message. A near-full log asks
				' the user and stops only on No.
				If auditLogStatus = EAuditLogStatus.Full Then
					Dim oMessageBox As New Gui.Utility.CMessageBox()
					progressResume()
					Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
					LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				If auditLogStatus = EAuditLogStatus.NearFull Then
					Dim oMessageBox As New Gui.Utility.CMessageBox()
					' Progress is paused and the parent form disabled while the modal question is
					' open, and resumed for either answer.
					progressSuspend()
					' Only DialogResult.No cancels; any other result continues the write.
					If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
						progressResume()
						LastError = ESDKLIBERROR.USER_CANCEL
						Return False
					End If
					progressResume()
				End If

				Dim miOnNextDevice As System.Reflection.MethodInfo
				Dim dlgOnNextDevice As [Delegate]
				Dim miAddHandler As System.Reflection.MethodInfo
				Dim args As Object()

				RaiseEvent NextProgress(40)

				' HDD admin data is written and then read back before authentication and address
				' data are touched, so later steps work from the re-read admin state.
				If m_DeviceManagementInfo.IsLoadFunction(EFunction.Hdd) Then
					If Not WriteAdminData() Then
						Return False
					End If
					If Not GetAdminData() Then
						Return False
					End If
				End If

				'実行状況の通知をNextDeviceに中継する
				Dim evNowExcutingStatus As System.Reflection.EventInfo = Me.GetType().GetEvent("NowExcutingStatus")
				Dim handlerType As Type = evNowExcutingStatus.EventHandlerType
				miOnNextDevice = GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")
				' CreateDelegate binds OnNextDevice to this instance using the event's own handler
				' type. OnNextDevice's signature (one String) must match that type or the call
				' throws.
				dlgOnNextDevice = [Delegate].CreateDelegate(handlerType, Me, miOnNextDevice)
				miAddHandler = evNowExcutingStatus.GetAddMethod()
				args = New Object() {dlgOnNextDevice}
				miAddHandler.Invoke(Me, args)

				RaiseEvent NextProgress(50)

				'認証関連
				If m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
					' Authentication data is written only when something changed. That means the
					' whole authentication object differs from B02, or any user or track is marked
					' Deleted, or the operation level was modified. Example: with no setting
					' edits, a single user flagged Deleted still triggers WriteAuthData.
					Dim isChanged As Boolean = False

					If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
						'認証設定
						isChanged = True
						' A changed setting is always flagged Registered, which makes
						' WriteAuthData write the authentication permanent setting before any
						' users.
						If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> EEditFlag.Registered Then
							m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered
						End If
					End If

					If Not isChanged Then
						For intCount As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
							If m_targetDevice.DeviceData.Authentication.UserCollection(intCount).EditFlag = EEditFlag.Deleted Then
								'ユーザー情報管理
								isChanged = True
							End If
						Next
					End If

					' Deleted tracks are checked only when nothing else has been found yet; one
					' reason is enough.
					If Not isChanged Then
						For intCount As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
							If m_targetDevice.DeviceData.Authentication.TrackCollection(intCount).EditFlag = EEditFlag.Deleted Then
								'部門管理
								isChanged = True
							End If
						Next
					End If

					' isModifiedOperationLevel is consulted only when no setting, user or track
					' change was found.
					If Not isChanged Then
						isChanged = isModifiedOperationLevel()
					End If

					If isChanged Then
						If Not WriteAuthData() Then
							Return False
						End If
						RaiseEvent NextDevice("")
					End If

					'認証関連 VLAN
					Dim isChangedVLAN As Boolean = False
					' The VLAN side looks only at a changed authentication object or deleted
					' users; VLAN tracks are not considered here.
					If m_targetDevice.IsVLANEnable Then
						If Not m_targetDevice.DeviceDataVLAN.Authentication.Equals(m_targetDevice.DeviceDataB02VLAN.Authentication) Then
							isChangedVLAN = True
							If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag <> EEditFlag.Registered Then
								m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = EEditFlag.Registered
							End If
						End If

						If Not isChangedVLAN Then
							For intCount As Integer = 0 To m_targetDevice.DeviceDataVLAN.Authentication.UserCollection.Count - 1
								If m_targetDevice.DeviceDataVLAN.Authentication.UserCollection(intCount).EditFlag = EEditFlag.Deleted Then
									isChangedVLAN = True
								End If
							Next
						End If

						If isChangedVLAN Then
							If Not WriteAuthDataVLAN() Then
								Return False
							End If
							RaiseEvent NextDevice("")
						End If
					End If

					' Authentication data is read back whether or not anything was written, so B02
					' reflects the device after this step either way.
					If Not GetAuthData() Then
						Return False
					End If

					If Not GetAuthDataVLAN() Then
						Return False
					End If
				End If

				RaiseEvent NextProgress(90)

				'宛先
				If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
					' The locked writer also creates public boxes and writes TSI, FAX and scan
					' settings. The other writer passes isPreWrite True to each of its commands.
					If m_DeviceLockRequire Then
						If Not WriteAddressData() Then
							Return False
						End If
					Else
						If Not WriteAddressData_ActiveJobChk() Then
							Return False
						End If
					End If

					' Address data and the TSI and fax permanent settings are read back after
					' writing, so B02 holds the device state that Execute copies into the result.
					RaiseEvent NextDevice("")

					If Not GetAddressData() Then
						Return False
					End If

					If Not GetDevicePermanentSetting_Tsi() Then
						Return False
					End If

					If Not GetDevicePermanentSetting_Fax() Then
						Return False
					End If
				End If

				'ボックス
				If Not GetBoxConfiguration() Then
					LastError = ESDKLIBERROR.GET_BOX_CONFIG
					Return False
				End If

				' MaxNumberOfBox is converted with Convert.ToInt32; for example "1000" gives 1000.
				' A non-numeric value throws, and the method ends through the Catch with False.
				If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
					Return False
				End If

				' Box names in the read-back address and program key entries are refreshed from
				' the device's user box list. The VLAN entries use the same main box list.
				If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
					CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					If m_targetDevice.IsVLANEnable Then
						CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
						CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					End If
				End If

				Return True

			Catch ex As Exception

			Finally
				' Runs on every exit, including all the early returns above and the swallowed
				' exception.
				RaiseEvent NextDevice("")
				Try
					' OpenAPI error details are fetched only when a step has recorded an error
					' code.
					If LastError <> ESDKLIBERROR.NO_ERROR Then
						GetLastOpenApiError()
					End If

					RaiseEvent NextProgress(100)

					If isDeviceLock Then
						ExitDeviceLock()
					End If

					' The lock is left before logout, with the configured pause on each side of
					' the logout.
					If AFTER_LOGIN_WAIT <> 0 Then
						System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
					End If

					If isLogin Then
						Logout()
					End If

					If AFTER_LOGIN_WAIT <> 0 Then
						System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
					End If

					' The logger is closed at the end of each call, so LogFileName still names the
					' file but nothing more is logged through it afterwards.
					If myLogger IsNot Nothing Then
						myLogger.Close()
					End If

					GC.Collect()
				Catch ex As Exception
				End Try
			End Try

			' Reached only when an exception was caught, because every path through the Try
			' returns. The exception itself is discarded.
			Return False
		End Function

		''' <summary>
		''' デバイスロックが必要かどうか判定する
		''' </summary>
		''' <remarks></remarks>
		Private Sub checkDeviceLockRequire()
			' Decides whether the write must run under the device lock and stops at the first
			' reason found. Reasons, in order: any HDD restore; a main authentication change
			' (setting differs, a user or track is deleted, or the operation level, TSI or FAX
			' changed); a VLAN authentication change; a VLAN or main address or program key entry
			' that the public-box check flags; modified scan settings. With none of these the lock
			' is skipped.
			m_DeviceLockRequire = False

			If m_DeviceManagementInfo.IsLoadFunction(EFunction.Hdd) = True Then
				'HDD復元が指定された場合は条件にかかわらず、デバイスロックによる管理操作を行う
				m_DeviceLockRequire = True
				Return
			End If

			' TSI and FAX changes count here only when the authentication function is loaded.
			If m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) = True Then
				Dim isChanged As Boolean = False

				'認証関連
				If (m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) = False) Then
					'認証設定
					isChanged = True
				End If

				If isChanged = False Then
					For intCount As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
						If (m_targetDevice.DeviceData.Authentication.UserCollection(intCount).EditFlag = EEditFlag.Deleted) Then
							'ユーザー情報管理
							isChanged = True
							' Exit For stops at the first deleted user; one is enough.
							Exit For
						End If
					Next
				End If

				If isChanged = False Then
					For intCount As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
						If (m_targetDevice.DeviceData.Authentication.TrackCollection(intCount).EditFlag = EEditFlag.Deleted) Then
							'部門管理
							isChanged = True
							Exit For
						End If
					Next
				End If

				If isChanged = False Then
					isChanged = isModifiedOperationLevel()
				End If

				If isChanged = False Then
					'TSI
					isChanged = isModifiedTsiSetting()
				End If

				If isChanged = False Then
					'FAX
					isChanged = isModifiedFaxSetting()
				End If

				If isChanged = True Then
					m_DeviceLockRequire = True
					Return
				End If
			End If

			'認証関連 VLAN
			If m_targetDevice.IsVLANEnable = True Then
				If m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) = True Then
					Dim isChanged As Boolean = False

					If (m_targetDevice.DeviceDataVLAN.Authentication.Equals(m_targetDevice.DeviceDataB02VLAN.Authentication) = False) Then
						'認証設定
						isChanged = True
					End If

					If isChanged = False Then
						For intCount As Integer = 0 To m_targetDevice.DeviceDataVLAN.Authentication.UserCollection.Count - 1
							If (m_targetDevice.DeviceDataVLAN.Authentication.UserCollection(intCount).EditFlag = EEditFlag.Deleted) Then
								'ユーザー情報管理
								isChanged = True
								Exit For
							End If
						Next
					End If

					If isChanged = False Then
						For intCount As Integer = 0 To m_targetDevice.DeviceDataVLAN.Authentication.TrackCollection.Count - 1
							If (m_targetDevice.DeviceDataVLAN.Authentication.TrackCollection(intCount).EditFlag = EEditFlag.Deleted) Then
								'部門管理
								isChanged = True
								Exit For
							End If
						Next
					End If

					If isChanged = True Then
						m_DeviceLockRequire = True
						Return
					End If
				End If

				' With the second argument True, the list builders return the VLAN entries to
				' register. CheckPublicBoxListForDeviceLock decides from those entries whether the
				' lock is needed.
				If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) = True Then
					If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, True)) = True Then
						'宛先
						m_DeviceLockRequire = True
						Return
					End If

					If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, True)) = True Then
						'プログラムキー
						m_DeviceLockRequire = True
						Return
					End If
				End If

			End If
			'認証設定が呼ばれるので条件崩壊(Program Key)
			If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) = True Then
				' The same checks for the main address book run whether or not VLAN is enabled,
				' followed by the scan setting comparison.
				If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, False)) = True Then
					m_DeviceLockRequire = True
					Return
				End If

				If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, False)) = True Then
					m_DeviceLockRequire = True
					Return
				End If

				If Me.CheckScanSettingModified Then
					m_DeviceLockRequire = True
					Return
				End If
			End If
		End Sub

		''' <summary>
		''' 管理者確認
		''' </summary>
		''' <param name="m_DeviceManagementInfo">デバイス管理情報</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
			Return False
		End Function

#Region "Public"

		''' <summary>
		''' 書込み対象のデバイス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Device() As CDevice Implements IComExecutable.Device
			Get
				' Returns the result device built by Execute, not the working target.
				Return m_ResultDevice
			End Get
			Set(ByVal value As CDevice)
				m_ResultDevice = value
			End Set
		End Property

		''' <summary>
		''' 実行結果
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
			Get
				Return m_ExecuteResult
			End Get
		End Property

		''' <summary>
		''' OpenAPIのエラーコードプロパティ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
			Get
				' Without stored error details the code is -1. Otherwise faultcode is converted
				' with CInt, so a non-numeric code throws.
				If m_Fault IsNot Nothing Then
					Return CInt(m_Fault.faultcode)
				Else
					Return -1
				End If
			End Get

			Set(ByVal ErrorCode As Integer)
				m_Fault.faultcode = CStr(ErrorCode)
			End Set
		End Property

		''' <summary>
		''' エラーコードプロパティ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
			Get
				Return (MyBase.m_LastError)
			End Get
			Set(ByVal value As ESDKLIBERROR)
				MyBase.m_LastError = value
			End Set
		End Property
		''' <summary>
		''' OpenAPIのエラーメッセージコードプロパティ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
			Get
				If m_Fault Is Nothing Then
					' Returns a single space, not an empty string, when no error details were
					' recorded.
					Return " "
				Else
					Return m_Fault.faultstring
				End If
			End Get
			Set(ByVal Value As String)
				Me.m_Fault.faultstring = Value
			End Set
		End Property
		''' <summary>
		''' 実行するフォーム
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Parent() As Form Implements IComExecutable.Parent
			Get
				Return m_Parent
			End Get
			Set(ByVal value As Form)
				m_Parent = value
			End Set
		End Property
		''' <summary>
		''' 一時停止イベント発生用
		''' </summary>
		''' <remarks></remarks>
		Public Event PauseProgress(ByVal isContinue As Boolean) Implements IComExecutable.PauseProgress
		''' <summary>
		''' タスク終了イベント発生用
		''' </summary>
		''' <remarks></remarks>
		Public Event TakEnd() Implements IComExecutable.TakEnd
		''' <summary>
		''' デバイス管理情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
			Get
				Return m_DeviceManagementInfo
			End Get
			Set(ByVal value As CDeviceManagementInfo)
				' Must be set before Execute. Execute passes this value to WriteDeviceInfo, and
				' checkDeviceLockRequire and DevRptCallBack read the field directly.
				m_DeviceManagementInfo = value
			End Set
		End Property

		''' <summary>
		''' 進捗イベント発生用
		''' </summary>
		''' <param name="percentage">残り処理量（％）</param>
		''' <remarks></remarks>
		Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

#End Region

		''' <summary>
		''' ロード対象内かどうか
		''' </summary>
		''' <param name="_DeviceManagementInfo"></param>
		''' <param name="_Function"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
			' True only when the function is set to load and its option is DeviceOnly; any other
			' option gives False.
			Dim oLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
			If oLoadConfig.DoLoad = True Then
				If oLoadConfig.LoadOption = ELoadOption.DeviceOnly Then
					Return True
				End If
			End If

			Return False

		End Function
		Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
			' Looks only at DoLoad and ignores the load option. Execute uses it to decide which
			' read-back parts go into the result.
			If _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function).DoLoad = True Then
				Return True
			End If
			Return False
		End Function

		''' <summary>
		''' 一時停止
		''' </summary>
		''' <remarks></remarks>
		Private Sub progressSuspend()
			' Listeners are told to pause before the parent form is disabled; progressResume
			' reverses the two steps in the opposite order.
			RaiseEvent PauseProgress(False)
			Me.m_Parent.Enabled = False
		End Sub
		''' <summary>
		''' 再開
		''' </summary>
		''' <remarks></remarks>
		Private Sub progressResume()
			m_Parent.Enabled = True
			RaiseEvent PauseProgress(True)
		End Sub
		''' <summary>
		''' ログファイル名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
			Get
				' Returns an empty string when no logger exists.
				If (myLogger Is Nothing) Then
					Return ""
				Else
					Return myLogger.FileName
				End If
			End Get
		End Property

		''' <summary>
		''' 認証の書込み処理を行う
		''' </summary>
		Protected Function WriteAuthData() As Boolean
			' Writes the main authentication data. It first reads the device state, then aborts if
			' the device's setting has drifted from B01, or if the auth mode changed while user or
			' track authentication is in use. It then either hands everything to
			' WriteAuthDataByPackage or sends per-item commands in a fixed order. That order is:
			' setting, public user, track delete/update/append/counter clear, user delete, user
			' registration, user counter clear, biometric or card data, read-back, private boxes,
			' operation level.
			Dim isBiometricAuthentication As Boolean = False
			Dim isIcCardAuthentication As Boolean = False

			' Reads the device's current authentication data first, so the conflict checks below
			' compare fresh B02 data with B01.
			If (Not GetAuthData()) Then
				Return False
			End If

			' DeviceAuthMethod is compared with exact strings. Any other value leaves both flags
			' False, so no biometric or card data is handled.
			If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
				'指紋 
				isBiometricAuthentication = True
			End If

			If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
				'ICカード  
				isIcCardAuthentication = True
			End If

			'デバイスの設定とユーザーの設定が異なっている場合、以降の処理を中断する
			If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False) Then
				' CONFLICT_AUTHDATA is reported when the setting just read from the device differs
				' from the B01 snapshot, ignoring the assigned auth user.
				LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
				Return False
			End If

			If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse _
			  m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
				'デバイスの認証関連の情報と、アップロードしたい認証関連の認証方式の情報が異なっている場合、以降の処理を中断する。
				If (Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If
			End If


			Dim isAuthTypeServer As Boolean = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()

			Dim listComRegist As CUserInfoCollection = Nothing
			Dim listTrackRegist As CTrackInfoCollection
			Dim listComRvBiometric As CUserInfoCollection = Nothing
			Dim listComDelBiometric As CUserInfoCollection = Nothing
			Dim listComRvIcCard As CUserInfoCollection = Nothing
			Dim listComDelIcCard As CUserInfoCollection = Nothing

			Dim listComDelete As CUserInfoCollection    '(Not IsAuthTypeServer)
			Dim listTrackDelete As CTrackInfoCollection '(Not IsAuthTypeServer)
			Dim listUserBox As CUserBoxList             '(Not IsAuthTypeServer)
			Dim listCallBackDelete As CUserInfoCollection

			Try
				' This first registration list serves the package-size check and the biometric and
				' card list builders. Before the per-item writes it is cleared and rebuilt with
				' CreateRegistUserListOmitIcCard.
				listComRegist = CAuthDataUtility.CreateRegistUserList(m_targetDevice, False) ' 0. Regist Public Box Group & User Setting

				' 0.5 Set Public User Setting Permanent Setting
				CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, False)

				listTrackRegist = CAuthDataUtility.CreateRegistTrackList(m_targetDevice) ' 1. Regist Track Setting
				' listCallBackDelete is used again near the end of the method as input for the
				' private box list, and it is one of the five lists in the size check.
				listCallBackDelete = CAuthDataUtility.CreateAppendUserList(m_targetDevice, False) ' 2. For Add Key Operator Setting & Detail Info UserId

				' Biometric lists are built only for the Au102 device type; both sides go through
				' ToUpper, so the type is matched regardless of letter case.
				If isBiometricAuthentication AndAlso _
				  m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper().Equals("Au102".ToUpper()) Then
					listComRvBiometric = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)    ' 4.1. ユーザー指紋データ登録
					listComDelBiometric = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)    ' 8.6. 指紋ユーザーデータ無しへの切り替え
				End If
				If isIcCardAuthentication Then
					' Card lists are built for any device whose method is CardAuth; no device-type
					' check applies.
					listComRvIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)    ' 4.2. IC認証切り替え 認証番号確認
					listComDelIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)   ' 4.2. IC認証切り替え 元のアカウント削除
				End If

				listComDelete = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, False)  ' 6. Delete Command Call User Account and Detail Info User
				listTrackDelete = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice) ' 9. Delete Track Setting

				'書込件数がファイル書込み件数を超える場合に、パッケージ転送
				Dim iFileWriteCount As Integer = FileWriteCount
				'HDDがついている機種のみ
				If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True _
				  AndAlso iFileWriteCount <> -1 Then
					' Package transfer is used when the device has an HDD, FileWriteCount is not
					' -1, and any of the five lists is longer than FileWriteCount. Example:
					' FileWriteCount 1000 with 1500 users to register takes the package path even
					' when the track lists are short. A value of -1 always keeps the per-item
					' commands.
					If (listComRegist.Count > iFileWriteCount) _
					OrElse (listTrackRegist.Count > iFileWriteCount) _
					OrElse (listCallBackDelete.Count > iFileWriteCount) _
					OrElse (listComDelete.Count > iFileWriteCount) _
					OrElse (listTrackDelete.Count > iFileWriteCount) Then

						' The package path replaces every per-item step below and returns straight
						' away; the Finally block still clears the lists.
						If (Not WriteAuthDataByPackage(isBiometricAuthentication, isIcCardAuthentication)) Then
							Return False
						End If

						Return True
					End If
				End If


				' RESTORE DATA TO DEVICE
				' 1-Start***********************************************************
				'ユーザー情報登録 
				listComRegist.Clear()
				' Rebuilt with CreateRegistUserListOmitIcCard; this rebuilt list is what the
				' registration, track linking, auth-number update and counter clearing below use.
				listComRegist = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice, False) ' 0. Regist Public Box Group & User Setting

				'WS用 RegistAuthSettingより前に挿入
				If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
					'認証設定の書込み処理が必要な場合は、書込んでも良いか、ユーザーに問い合わせる
					If (WriteDevicePermanentSetting_Authentication() = False) Then
						LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return False
					End If
				End If
				'1-End***********************************************************

				' 4-5 *************************************************************
				Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()
				' Set Public User Setting Permanent Setting Deviceへの書込みを行う
				If (Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso Not WritePublicUser()) Then
					' A failed public user write records SET_AUTHSETTING but does not stop the
					' sequence. LastError stays set, so WriteDeviceInfo still fetches error
					' details at the end.
					LastError = ESDKLIBERROR.SET_AUTHSETTING
				End If
				'4-5 end ********************************************

				' TRACKING MANAGEMENT -------------------------------
				' 2-Start***********************************************************
				If (Not DeleteTrack(listTrackDelete)) Then
					LastError = ESDKLIBERROR.DELETE_TRACK
					Return False
				End If
				'2-End***********************************************************
				If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					' 5-Start***********************************************************
					If (Not WriteTrackSettingForUpdate(listTrackRegist)) Then
						' Update and append both run over the same register list, and only while
						' track management is on; tracks were deleted first, whatever the mode.
						LastError = ESDKLIBERROR.SET_TRACK
						Return False
					End If

					If (Not WriteTrackSettingForAppend(listTrackRegist)) Then
						LastError = ESDKLIBERROR.SET_TRACK
						Return False
					End If
					'5-End***********************************************************

					' 7-Start***********************************************************
					If (Not ClearTrackCounter(listTrackRegist)) Then
						LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
						Return False
					End If
					'7-End***********************************************************
				End If

				' 6-Start***********************************************************
				'ユーザー情報削除
				If (Not DeleteUserAuthSetting(listComDelete)) Then
					LastError = ESDKLIBERROR.DELETE_USER
					Return False
				End If
				'6-End***********************************************************

				If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					' 8-Start***********************************************************
					If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
						' Tracks were written above, so each user's track reference is checked
						' against the current track list. Users pointing at a missing or deleted
						' track have the link cleared before registration.
						updateLinkTrackID(listComRegist, m_targetDevice.DeviceData.Authentication.TrackCollection)
					End If

					' Registration uses the auth mode from the edited DeviceData. When the setting
					' was flagged Registered, it has already been written above.
					If (Not RegistUserAuthSetting(listComRegist, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)) Then
						LastError = ESDKLIBERROR.SET_USERAUTH
						Return False
					End If
					'8-End***********************************************************

					' NO.8のCallbackで設定されたAuth No.をDetailInfoデータに設定する
					If isBiometricAuthentication Then
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvBiometric)
					End If
					If isIcCardAuthentication Then
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvIcCard)
					End If

					'9-Start***********************************************************
					If (Not ClearUserCounter(listComRegist)) Then
						LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
						Return False
					End If
					'9-End***********************************************************


					If isBiometricAuthentication Then
						'10.1 - Start***********************************************************
						If (Not DeleteUserAuthData(listComDelBiometric)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						' Old biometric data is deleted before the new data is written, and
						' biometric data is handled before card data.
						If (Not WriteUserAuthData(listComRvBiometric, False)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
						'10.1 - End***********************************************************
					End If

					If isIcCardAuthentication Then
						'10.2 - Start***********************************************************
						If (Not DeleteUserAuthData(listComDelIcCard)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						If (Not WriteUserAuthData(listComRvIcCard, False)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
						'10.2 - End***********************************************************
					End If
				End If

				' B02's user list is emptied and re-read, so it holds only what the device reports
				' after the writes.
				m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
				If (Not GetUserAuthSetting()) Then
					Return False
				End If

				'パブリックユーザーボックスを作成する必要がある場合（WriteDeviceInfo()引数で設定）
				If m_CreateUserBoxAuto = True AndAlso m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = False Then
					' Boxes are created only for local, non-server authentication. The users come
					' from listCallBackDelete, together with the device's current user box list,
					' and listCreatedBox starts empty.
					Dim listCreatedBox As New ArrayList
					listUserBox = CAuthDataUtility.CreateRegistBoxList(listCallBackDelete, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, listCreatedBox)
					If Not CreatePrivateBox(listUserBox, m_BoxNameToUserName) Then
						LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
						Return False
					End If
				End If

				' Set Access Functions----------------------
				Me.IsModedOperation = Me.isModifiedOperationLevel()
				' IsModedOperation is kept for the later address step, where it lets configuration
				' differences pass the conflict checks.
				If (Me.IsModedOperation) Then
					If (Not Me.WriteOperationLevelSetting()) Then
						LastError = ESDKLIBERROR.GET_OPTION
						Return False
					End If
				End If
			Finally

				' The lists are released and the status cleared on every exit, including the
				' package return and the early failures.
				listComRegist = Nothing
				listTrackRegist = Nothing
				listUserBox = Nothing
				listComRvBiometric = Nothing
				listComDelBiometric = Nothing
				listComRvIcCard = Nothing
				listComDelIcCard = Nothing

				listComDelete = Nothing
				listTrackDelete = Nothing
				listCallBackDelete = Nothing

				RaiseEvent NextDevice("")
			End Try

			Return True

		End Function

		''' <summary>
		''' 認証の書込み処理を行う
		''' </summary>
		Protected Function WriteAuthDataVLAN() As Boolean
			' VLAN counterpart of WriteAuthData. The conflict checks are the same, but only the
			' user authentication mode is tested, not tracking. The package threshold covers only
			' the register and delete user lists. There are no track, private box or operation
			' level steps. Device-wide facts, such as the HDD and the Au102 type, are read from
			' the main DeviceDataB02.
			Dim isBiometricAuthentication As Boolean = False
			Dim isIcCardAuthentication As Boolean = False

			If (Not GetAuthDataVLAN()) Then
				Return False
			End If

			If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
				'指紋 
				isBiometricAuthentication = True
			End If

			If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
				'ICカード
				isIcCardAuthentication = True
			End If

			'デバイスの設定とユーザーの設定が異なっている場合、以降の処理を中断する
			If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01VLAN.Authentication.AuthSetting) = False Then
				LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
				Return False
			End If

			'ユーザー認証が使用されている状況で認証方式が変更されている場合、書込み処理を行わない
			If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None Then
				If (Not m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting)) Then
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If
			End If

			Dim isAuthTypeServer As Boolean = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()
			Dim listComRegist As CUserInfoCollection = Nothing
			Dim listComRvBiometric As CUserInfoCollection = Nothing
			Dim listComDelBiometric As CUserInfoCollection = Nothing
			Dim listComRvIcCard As CUserInfoCollection = Nothing
			Dim listComDelIcCard As CUserInfoCollection = Nothing

			Dim listComDelete As CUserInfoCollection    '(Not IsAuthTypeServer)

			Try
				' 0. Regist Public Box Group & User Setting
				listComRegist = CAuthDataUtility.CreateRegistUserList(m_targetDevice, True)
				' 0.5 Set Public User Setting Permanent Setting
				CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, True)
				' 4.1. ユーザー指紋データ登録
				If isBiometricAuthentication AndAlso _
				  m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper().Equals("Au102".ToUpper()) Then
					listComRvBiometric = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
					' 8.6. 指紋ユーザーデータ無しへの切り替え
					listComDelBiometric = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
				End If
				' 4.2. IC認証切り替え 認証番号確認
				If isIcCardAuthentication Then
					listComRvIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
					' 4.2. IC認証切り替え 元のアカウント削除
					listComDelIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
				End If

				' 6. Delete Command Call User Account and Detail Info User
				listComDelete = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, True)

				'書込件数がファイル書込み件数を超える場合に、パッケージ転送
				Dim iFileWriteCount As Integer = FileWriteCount
				' Example: FileWriteCount 500 with 600 VLAN users to delete sends the VLAN data by
				' package.
				If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileWriteCount <> -1 Then
					If (listComRegist.Count > iFileWriteCount) _
					OrElse (listComDelete.Count > iFileWriteCount) Then

						If (Not WriteAuthDataByPackageVLAN(isBiometricAuthentication, isIcCardAuthentication)) Then
							Return False
						End If

						Return True
					End If
				End If

				' 前回のUserCollectionをクリア
				listComRegist.Clear()

				'いったん外部のユーザー登録をする(ICカードのみ遅延登録)
				listComRegist = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice, True)

				If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
					'認証設定の書込み処理が必要な場合は、書込んでも良いか、ユーザーに問い合わせる
					If (WriteDevicePermanentSetting_AuthenticationVLAN() = False) Then
						LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return False
					End If
				End If
				'1-End***********************************************************
				Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.Copy()
				' Set Public User Setting Permanent Setting Deviceへの書込みを行う
				If (Me.isPublicOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) AndAlso Not WritePublicUserVLAN()) Then
					' As in WriteAuthData, this failure is recorded but does not stop the
					' sequence.
					LastError = ESDKLIBERROR.SET_AUTHSETTING
				End If
				'4-5 end ********************************************

				' 6-Start***********************************************************
				'ユーザー情報削除
				If (Not DeleteUserAuthSettingVLAN(listComDelete)) Then
					LastError = ESDKLIBERROR.DELETE_USER
					Return False
				End If
				'6-End***********************************************************

				If IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
					' 8-Start***********************************************************
					If (Not RegistUserAuthSettingVLAN(listComRegist, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode)) Then
						LastError = ESDKLIBERROR.SET_USERAUTH
						Return False
					End If
					'8-End***********************************************************

					' NO.8のCallbackで設定されたAuth No.をDetailInfoデータに設定する
					If isBiometricAuthentication Then
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvBiometric)
					End If

					If isIcCardAuthentication Then
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvIcCard)
					End If

					'9-Start***********************************************************
					If (Not ClearUserCounterVLAN(listComRegist)) Then
						LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
						Return False
					End If
					'9-End***********************************************************

					If isBiometricAuthentication Then
						'10.1 - Start***********************************************************
						If (Not DeleteUserAuthDataVLAN(listComDelBiometric)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						If (Not WriteUserAuthDataVLAN(listComRvBiometric, False)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
						'10.1 - End***********************************************************
					End If

					If isIcCardAuthentication Then
						'10.2 - Start***********************************************************
						If (Not DeleteUserAuthDataVLAN(listComDelIcCard)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						If (Not WriteUserAuthDataVLAN(listComRvIcCard, False)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
						'10.2 - End***********************************************************
					End If
				End If

				' The read-back replaces B02VLAN's user list with the one the device reports.
				m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()
				If (Not GetUserAuthSettingVLAN()) Then
					Return False
				End If

			Finally
				listComRegist = Nothing
				listComRvBiometric = Nothing
				listComDelBiometric = Nothing
				listComRvIcCard = Nothing
				listComDelIcCard = Nothing

				listComDelete = Nothing

				RaiseEvent NextDevice("")
			End Try

			Return True

		End Function

		''' <summary>
		''' ユーザーオブジェクトにJob_Control_No8によって設定されたTrackIDを設定
		''' </summary>
		''' <param name="userList">ユーザーオブジェクト一覧</param>
		''' <param name="trackList">Trackオブジェクト一覧</param>
		Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
			' Without both lists nothing is changed, and registration proceeds with the users'
			' track fields as they are.
			If userList Is Nothing OrElse trackList Is Nothing Then
				Return
			End If

			Dim user As CUserInfo = Nothing
			Dim track As CTrackInfo = Nothing

			For intCount As Integer = 0 To userList.Count - 1
				user = userList.Item(intCount)
				track = Nothing

				' A usable track name takes priority. The ID is used only when no usable name
				' exists and the ID passes both checks.
				If isGoodKey(user.AuthUserSetting.TrackName) Then
					track = trackList.ItemByTrackName(user.AuthUserSetting.TrackName)
				ElseIf isGoodKey(user.AuthUserSetting.TrackID) AndAlso isGoodId(user.AuthUserSetting.TrackID) Then
					track = trackList.ItemByTrackID(Convert.ToInt32(user.AuthUserSetting.TrackID))
				End If

				' Example: a user with TrackName "Sales" whose track is flagged Deleted, or is not
				' in trackList at all, ends with empty TrackName and TrackID, so no track is
				' linked at registration.
				If track Is Nothing OrElse track.EditFlag = EEditFlag.Deleted Then
					user.AuthUserSetting.TrackName = ""
					user.AuthUserSetting.TrackID = ""
				End If
			Next

		End Sub

		''' <summary>
		''' 宛先データの書込み処理を行う
		''' </summary>
		Protected Function WriteAddressData() As Boolean

			' Locked writer for the main address book. It reads the device first so B02 is fresh,
			' and refuses to continue if the abbreviation, group or program key configuration
			' differs, unless the operation level was modified in this run. It writes the VLAN
			' address book first, then the main one by package or per item, and finally program
			' page names and scan settings.
			If (Not Me.GetAddressData()) Then
				Return False
			End If

			' IsModedOperation stays False unless an authentication write ran and found the
			' operation level modified; in that case the device configuration must equal the local
			' one exactly.
			If (Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If

			' On VLAN devices a VLAN failure stops the method before any main list is built.
			If m_targetDevice.IsVLANEnable = True Then
				If (Not Me.WriteAddressDataVLAN()) Then
					Return False
				End If
			End If

			' Register and delete lists are built from the edit state of the main entries (second
			' argument False).
			Dim listRegistAbbr As CAbbrCollection = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, False)
			Dim listRegistGroupAbbr As CGroupAbbrCollection = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, False)
			Dim listRegistProgramKey As CProgramKeyCollection = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, False)

			Dim listRegistSMimeAbbr As CSMimeSettingList = Nothing
			Dim listDelAbbrSMime As CSMimeSettingList = Nothing
			' S/MIME additions and deletions are found by comparing each entry to be registered
			' with its B02 counterpart; see getSetSmimeList.
			Me.getSetSmimeList(listRegistAbbr, listRegistProgramKey, listRegistSMimeAbbr, listDelAbbrSMime, False)

			Dim htbPublicBoxListForRegistAbbr As New Hashtable
			Dim htbPublicBoxListForRegistPgr As New Hashtable
			' Collects the entries that need a new public box. The hashtables record which entry
			' each new box belongs to, for updateBoxId.
			Dim listPublicBoxForRegistAbbr As CUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(listRegistAbbr, htbPublicBoxListForRegistAbbr)
			Dim listPublicBoxForRegistPgr As CUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(listRegistProgramKey, htbPublicBoxListForRegistPgr)
			' 1(1-7). Delete Abbr List
			Dim listDeleteAbbrList As CAbbrCollection = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, False)
			Dim listDeleteGroupAbbrList As CGroupAbbrCollection = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, False)
			Dim listDeleteProgramKeyList As CProgramKeyCollection = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, False)
			' False marks every command on this path as running under the device lock;
			' WriteAddressData_ActiveJobChk passes True instead.
			Dim isPreWrite As Boolean = False

			Dim iFileWriteCount As Integer = FileWriteCount
			' Same threshold rule as the authentication writers, over six lists. On an HDD device,
			' any delete or register list longer than FileWriteCount sends everything by package.
			If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileWriteCount <> -1 _
			  AndAlso ((listDeleteAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteGroupAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteProgramKeyList.Count > iFileWriteCount) _
			  OrElse (listRegistAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistGroupAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistProgramKey.Count > iFileWriteCount)) Then
				'「パブリックボックス」がある場合、事前にボックスを作成する必要がある。
				If (listPublicBoxForRegistAbbr.Count > 0) Then
					' Public boxes must exist before the entries referring to them are written, so
					' they are created first and their new BoxIDs are copied into the entries.
					If Not Me.CreatePublicBox(listPublicBoxForRegistAbbr) Then
						LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
						Return False
					End If
					Me.updateBoxId(listRegistAbbr, listPublicBoxForRegistAbbr, htbPublicBoxListForRegistAbbr)
				End If
				If (listPublicBoxForRegistPgr.Count > 0) Then
					If Not Me.CreatePublicBox(listPublicBoxForRegistPgr) Then
						LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
						Return False
					End If
					Me.updateBoxId(listRegistProgramKey, listPublicBoxForRegistPgr, htbPublicBoxListForRegistPgr)
				End If
				' TSI and FAX settings follow the package transfer, as they follow registration on
				' the per-item path.
				If (Not Me.WriteAddressDataByPackage(listRegistAbbr, listRegistProgramKey, isPreWrite)) Then
					Return False
				End If

				'TSIの書込み処理
				'FAXの書込み処理
				If isModifiedTsiSetting() Then
					' TSI and fax permanent settings are written only when modified, after the
					' address data.
					If WriteTsiSetting() = False Then
						LastError = ESDKLIBERROR.GET_OPTION
						Return False
					End If
				End If
				If isModifiedFaxSetting() Then
					If WriteFaxSetting() = False Then
						LastError = ESDKLIBERROR.SET_PERMANENTFAX
						Return False
					End If
				End If
			Else
				' 1(8-6). 1(8-7). Delete ProgramKey.ScanSetting.SendScanSettingList.Address.CAddressInfoForSmime
				' 1(8-8). 1(8-9). Delete ProgramKey
				If (Not DeleteAbbrSmime(listDelAbbrSMime, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				'WS対応 プログラムキーのSmimeデータが削除された後に、プログラムキーを消す必要がある
				If (Not DeleteProgramKey(listDeleteProgramKeyList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' 6. Delete Group Abbreviation
				If (Not DeleteGroupAbbr(listDeleteGroupAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
					Return False
				End If

				' 1(1-8-3). 1(1-8-4). Delete Abbreviation.SmimeData
				' 1(1-8-5). Delete Abbreviation
				'短縮先を削除する
				If (Not DeleteAbbr(listDeleteAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_ABBR
					Return False
				End If

				' 1(10-3).宛先の公開ボックス作成
				' 1(10-4).宛先の公開ボックスID補完
				' 1(10-5).宛先データのボックスID補完（短縮先,プログラムキー）
				' 1(10-6).宛先データ登録（短縮先,プログラムキー）

				If (listPublicBoxForRegistAbbr.Count > 0) Then
					If Not Me.CreatePublicBox(listPublicBoxForRegistAbbr) Then
						LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
						Return False
					End If

					Me.updateBoxId(listRegistAbbr, listPublicBoxForRegistAbbr, htbPublicBoxListForRegistAbbr)
				End If
				If (listPublicBoxForRegistPgr.Count > 0) Then
					If Not Me.CreatePublicBox(listPublicBoxForRegistPgr) Then
						LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
						Return False
					End If

					Me.updateBoxId(listRegistProgramKey, listPublicBoxForRegistPgr, htbPublicBoxListForRegistPgr)
				End If

				If (Not Me.RegistAbbr(listRegistAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_ABBR
					Return False
				End If
				If (Not Me.RegistGroupAbbr(listRegistGroupAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_GROUPABBR
					Return False
				End If
				If (Not Me.RegistProgramKey(listRegistProgramKey, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				'TSIの書込み処理
				'FAXの書込み処理
				If isModifiedTsiSetting() Then
					If WriteTsiSetting() = False Then
						LastError = ESDKLIBERROR.GET_OPTION
						Return False
					End If
				End If
				If isModifiedFaxSetting() Then
					If WriteFaxSetting() = False Then
						LastError = ESDKLIBERROR.SET_PERMANENTFAX
						Return False
					End If
				End If

				' S/MIME settings are written after the entries they belong to have been
				' registered.
				If (Not WriteAbbrSmime(listRegistSMimeAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If

			' Program page names and scan settings are written on both paths, after the address
			' data. Scan settings are written only by this locked writer.
			If isModifiedProgramPageName() = True Then
				If WriteProgramPageName(isPreWrite) = False Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If
			If CheckScanSettingModified() = True Then
				If WriteAbbrScanSetting() = False Then
					LastError = ESDKLIBERROR.REGIST_SCANSETTING
					Return False
				End If
			End If

			Return True
		End Function

		''' <summary>
		''' 宛先データの書込み処理を行う
		''' </summary>
		Protected Function WriteAddressDataVLAN() As Boolean

			' VLAN part of the locked address write. It relies on the caller's GetAddressData and
			' applies the same configuration checks against DeviceDataB02VLAN. It creates no
			' public boxes and writes no TSI, FAX or scan settings, but otherwise follows the main
			' order of deletes and registrations.
			If (m_targetDevice.DeviceDataVLAN.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.AbbrConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (m_targetDevice.DeviceDataVLAN.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (m_targetDevice.DeviceDataVLAN.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If

			Dim listRegistSMimeAbbr As CSMimeSettingList = Nothing
			Dim listDelAbbrSMime As CSMimeSettingList = Nothing

			' Lists are built from the VLAN entries (second argument True).
			Dim listRegistAbbr As CAbbrCollection = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, True)
			Dim listRegistGroupAbbr As CGroupAbbrCollection = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, True)
			Dim listRegistProgramKey As CProgramKeyCollection = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, True)

			' With isVLAN True, getSetSmimeList finds B02VLAN entries by number rather than by
			' position.
			Me.getSetSmimeList(listRegistAbbr, listRegistProgramKey, listRegistSMimeAbbr, listDelAbbrSMime, True)

			' 1(1-7). Delete Abbr List
			Dim listDeleteAbbrList As CAbbrCollection = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, True)
			Dim listDeleteGroupAbbrList As CGroupAbbrCollection = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, True)
			Dim listDeleteProgramKeyList As CProgramKeyCollection = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, True)

			Dim isPreWrite As Boolean = False

			Dim iFileWriteCount As Integer = FileWriteCount
			If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileWriteCount <> -1 _
			  AndAlso ((listDeleteAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteGroupAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteProgramKeyList.Count > iFileWriteCount) _
			  OrElse (listRegistAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistGroupAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistProgramKey.Count > iFileWriteCount)) Then

				If (Not Me.WriteAddressDataByPackageVLAN(listRegistAbbr, listRegistProgramKey, isPreWrite)) Then
					Return False
				End If
			Else
				' 1(1-8-6). 1(1-8-7). Delete ProgramKey.ScanSetting.SendScanSettingList.Address.CAddressInfoForSmime
				' 1(1-8-8). 1(1-8-9). Delete ProgramKey
				If (Not DeleteAbbrSmimeVLAN(listDelAbbrSMime, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				If (Not DeleteProgramKeyVLAN(listDeleteProgramKeyList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' 1(1-6). Delete Group Abbreviation
				If (Not DeleteGroupAbbrVLAN(listDeleteGroupAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
					Return False
				End If

				' 1(1-8-3). 1(1-8-4). Delete Abbreviation.SmimeData
				' 1(1-8-5). Delete Abbreviation
				If (Not DeleteAbbrVLAN(listDeleteAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_ABBR
					Return False
				End If

				' 1(10-6).宛先データ登録（短縮先,プログラムキー）
				If (Not RegistAbbrVLAN(listRegistAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_ABBR
					Return False
				End If
				If (Not RegistGroupAbbrVLAN(listRegistGroupAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_GROUPABBR
					Return False
				End If
				If (Not RegistProgramKeyVLAN(listRegistProgramKey, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				If (Not WriteAbbrSmimeVLAN(listRegistSMimeAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If

			If isModifiedProgramPageNameVLAN() = True Then
				If WriteProgramPageNameVLAN(isPreWrite) = False Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If

			Return True
		End Function

		''' <summary>
		'''デバイスロック通知が必要でアドレス帳を書込む処理を行う
		''' </summary>
		Protected Function WriteAddressData_ActiveJobChkVLAN() As Boolean
			' Same as WriteAddressDataVLAN, but every command gets isPreWrite True, as used when
			' the device lock is not held.
			Dim isPreWrite As Boolean = True

			If (m_targetDevice.DeviceDataVLAN.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.AbbrConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (m_targetDevice.DeviceDataVLAN.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (m_targetDevice.DeviceDataVLAN.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If

			Dim listRegistSMimeAbbr As CSMimeSettingList = Nothing
			Dim listDelAbbrSMime As CSMimeSettingList = Nothing

			Dim listRegistAbbr As CAbbrCollection = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, True)
			Dim listRegistGroupAbbr As CGroupAbbrCollection = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, True)
			Dim listRegistProgramKey As CProgramKeyCollection = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, True)

			Me.getSetSmimeList(listRegistAbbr, listRegistProgramKey, listRegistSMimeAbbr, listDelAbbrSMime, True)

			' 1(1-7). Delete Abbr List
			Dim listDeleteAbbrList As CAbbrCollection = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, True)
			Dim listDeleteGroupAbbrList As CGroupAbbrCollection = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, True)
			Dim listDeleteProgramKeyList As CProgramKeyCollection = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, True)

			Dim iFileWriteCount As Integer = FileWriteCount
			If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileWriteCount <> -1 _
			  AndAlso ((listDeleteAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteGroupAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteProgramKeyList.Count > iFileWriteCount) _
			  OrElse (listRegistAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistGroupAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistProgramKey.Count > iFileWriteCount)) Then
				' 1(3) Write When File Over
				If (Not Me.WriteAddressDataByPackageVLAN(listRegistAbbr, listRegistProgramKey, isPreWrite)) Then
					Return False
				End If
			Else
				' 1(1-8-6). 1(1-8-7). Delete ProgramKey.ScanSetting.SendScanSettingList.Address.CAddressInfoForSmime
				' 1(1-8-8). 1(1-8-9). Delete ProgramKey
				If (Not DeleteAbbrSmimeVLAN(listDelAbbrSMime, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				If (Not DeleteProgramKeyVLAN(listDeleteProgramKeyList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' 1(1-6). Delete Group Abbreviation
				If (Not DeleteGroupAbbrVLAN(listDeleteGroupAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
					Return False
				End If

				' 1(1-8-3). 1(1-8-4). Delete Abbreviation.SmimeData
				' 1(1-8-5). Delete Abbreviation
				If (Not DeleteAbbrVLAN(listDeleteAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_ABBR
					Return False
				End If

				' 1(10-6).宛先データ登録（短縮先,プログラムキー）
				If (Not RegistAbbrVLAN(listRegistAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_ABBR
					Return False
				End If
				If (Not RegistGroupAbbrVLAN(listRegistGroupAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_GROUPABBR
					Return False
				End If
				If (Not RegistProgramKeyVLAN(listRegistProgramKey, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
				If (Not WriteAbbrSmimeVLAN(listRegistSMimeAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If

			If isModifiedProgramPageNameVLAN() = True Then
				If WriteProgramPageNameVLAN(isPreWrite) = False Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If

			Return True
		End Function

		Private Function CheckScanSettingModified() As Boolean
			' Returns True as soon as any of the subject, content, suffix or prefix lists differs
			' between DeviceData and B02. It decides both whether the lock is required and whether
			' WriteAbbrScanSetting runs.
			If (Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList)) Then
				Return True
			End If
			If (Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList)) Then
				Return True
			End If
			If (Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList)) Then
				Return True
			End If
			If (Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList)) Then
				Return True
			End If
			Return False
		End Function
		''' <summary>
		'''デバイスロック通知が必要でアドレス帳を書込む処理を行う
		''' </summary>
		Protected Function WriteAddressData_ActiveJobChk() As Boolean
			' Non-locked writer for the main address book; every delete and register command gets
			' isPreWrite True. Unlike WriteAddressData it creates no public boxes and writes no
			' TSI, FAX or scan settings. checkDeviceLockRequire sends cases flagged by the
			' public-box check, and changed scan settings, to the locked writer instead.
			Dim isPreWrite As Boolean = True

			If (Not Me.GetAddressData()) Then
				Return False
			End If

			If (m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If
			If (m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) = False AndAlso Not Me.IsModedOperation) Then
				LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
				Return False
			End If

			' The VLAN address book is written first, as in the locked writer.
			If m_targetDevice.IsVLANEnable = True Then
				If (Not Me.WriteAddressData_ActiveJobChkVLAN()) Then
					Return False
				End If
			End If

			Dim listRegistSMimeAbbr As CSMimeSettingList = Nothing
			Dim listDelAbbrSMime As CSMimeSettingList = Nothing

			Dim listRegistAbbr As CAbbrCollection = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, False)
			Dim listRegistGroupAbbr As CGroupAbbrCollection = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, False)
			Dim listRegistProgramKey As CProgramKeyCollection = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, False)

			Me.getSetSmimeList(listRegistAbbr, listRegistProgramKey, listRegistSMimeAbbr, listDelAbbrSMime, False)

			Dim htbPublicBoxListForRegistAbbr As New Hashtable
			Dim htbPublicBoxListForRegistPgr As New Hashtable
			' 1(1-2). Create Public Box
			CAddressDataUtility.CreateCreatePublicBoxList(listRegistAbbr, htbPublicBoxListForRegistAbbr)
			CAddressDataUtility.CreateCreatePublicBoxList(listRegistProgramKey, htbPublicBoxListForRegistPgr)
			' 1(1-7). Delete Abbr List
			Dim listDeleteAbbrList As CAbbrCollection = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, False)
			Dim listDeleteGroupAbbrList As CGroupAbbrCollection = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, False)
			Dim listDeleteProgramKeyList As CProgramKeyCollection = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, False)

			Dim iFileWriteCount As Integer = FileWriteCount
			If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileWriteCount <> -1 _
			  AndAlso ((listDeleteAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteGroupAbbrList.Count > iFileWriteCount) _
			  OrElse (listDeleteProgramKeyList.Count > iFileWriteCount) _
			  OrElse (listRegistAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistGroupAbbr.Count > iFileWriteCount) _
			  OrElse (listRegistProgramKey.Count > iFileWriteCount)) Then
				' 1(3) Write When File Over
				If (Not Me.WriteAddressDataByPackage(listRegistAbbr, listRegistProgramKey, isPreWrite)) Then
					Return False
				End If
			Else
				' 1(1-8-6). 1(1-8-7). Delete ProgramKey.ScanSetting.SendScanSettingList.Address.CAddressInfoForSmime
				' 1(1-8-8). 1(1-8-9). Delete ProgramKey
				If (Not DeleteAbbrSmime(listDelAbbrSMime, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				If (Not DeleteProgramKey(listDeleteProgramKeyList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' 1(1-6). Delete Group Abbreviation
				If (Not DeleteGroupAbbr(listDeleteGroupAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
					Return False
				End If

				' 1(1-8-3). 1(1-8-4). Delete Abbreviation.SmimeData
				' 1(1-8-5). Delete Abbreviation
				If (Not DeleteAbbr(listDeleteAbbrList, isPreWrite)) Then
					LastError = ESDKLIBERROR.DELETE_ABBR
					Return False
				End If

				' 1(1-4). Regist Abbreviation Setting
				If (Not RegistAbbr(listRegistAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_ABBR
					Return False
				End If

				' 1(1-5). Regist Group Abbreviation Setting
				If (Not RegistGroupAbbr(listRegistGroupAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_GROUPABBR
					Return False
				End If

				' 1(1-6). Regist Program Key Setting
				If (Not RegistProgramKey(listRegistProgramKey, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				' 1(1-8-1). 1(1-8-2). Regist ProgramKey.ScanSetting.SendScanSettingList.Address.CAddressInfoForSmime

				If (Not WriteAbbrSmime(listRegistSMimeAbbr, isPreWrite)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If

			If isModifiedProgramPageName() = True Then
				If WriteProgramPageName(isPreWrite) = False Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If
			End If
			Return True

		End Function

		''' <summary>
		''' 宛先の公開ボックスID補完
		''' </summary>
		''' <param name="list"></param>
		''' <param name="boxList"></param>
		''' <param name="linkList"></param>
		''' <remarks></remarks>
		Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
			' linkList maps a job control number to the AbbrNo of the entry that needed a new
			' public box. For each key, the box list item for that key supplies the BoxID written
			' into that entry's BoxMode. Example: key 0 mapped to "0015" copies
			' boxList.Item(0).BoxID into abbreviation 0015. Every key must resolve in both lists;
			' an empty or absent box list changes nothing.
			Dim hsJobCtrlNo_BoxId As New Hashtable
			If (boxList IsNot Nothing) AndAlso (boxList.Count <> 0) Then
				Dim userBox As CBoxInfo
				Dim strAbbrNo As String
				For Each job_control_no As Integer In linkList.Keys
					userBox = boxList.Item(job_control_no)
					strAbbrNo = Convert.ToString(linkList.Item(job_control_no))
					list.ItemByAbbrNo(strAbbrNo).SendConfiguration.AddressInfo.BoxMode.BoxID = userBox.BoxID
				Next
			End If
		End Sub

		''' <summary>
		''' 宛先の公開ボックスID補完
		''' </summary>
		''' <param name="list"></param>
		''' <param name="boxList"></param>
		''' <param name="linkList"></param>
		''' <remarks></remarks>
		Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
			' Program key version: the mapped values are KeyNo strings, looked up with
			' ItemByKeyNo.
			Dim hsJobCtrlNo_BoxId As New Hashtable
			If (boxList IsNot Nothing) AndAlso (boxList.Count <> 0) Then
				Dim userBox As CBoxInfo
				Dim strKeyNo As String
				For Each job_control_no As Integer In linkList.Keys
					userBox = boxList.Item(job_control_no)
					strKeyNo = Convert.ToString(linkList.Item(job_control_no))
					list.ItemByKeyNo(strKeyNo).SendConfiguration.AddressInfo.BoxMode.BoxID = userBox.BoxID
				Next
			End If
		End Sub

		''' <summary>
		''' Smime登録・削除用リスト作成
		''' </summary>
		''' <param name="abbrList">宛先規定</param>
		''' <param name="pgrList">プログラムキー規定</param>
		''' <param name="addList">[out]追加(書込むもの)リスト</param>
		''' <param name="delList">[out]削除(書込まないもの)リスト</param>
		''' <param name="isVLAN">VLAN宛先画面か</param>
		''' <remarks></remarks>
		Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, _
		  ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList, Optional ByVal isVLAN As Boolean = False)
			' Sorts S/MIME work into two lists by comparing each entry to be registered with the
			' device's entry of the same number. If the local SmimeData is "Exist" and the setting
			' differs, the local setting is queued to write. If the local entry is not "Exist" but
			' the device's is, the device setting is queued to delete. Otherwise nothing is
			' queued. Example: local 0007 has S/MIME and device 0007 has a different setting, so
			' only a write is queued.
			Dim SmimeSetInfo As New CSMimeSettingList
			Dim SmimeDelInfo As New CSMimeSettingList
			Dim addressInfo As CAddressInfo
			Dim index As Integer

			If isVLAN Then
				For index = 0 To abbrList.Count - 1
					' VLAN entries are found with ItemByAbbrNo and ItemByKeyNo, so their numbers
					' need not match list positions.
					addressInfo = m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemByAbbrNo(abbrList.Item(index).AbbrNo).SendConfiguration.AddressInfo
					If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
						If Not addressInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
							SmimeSetInfo.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
						End If
					ElseIf addressInfo.SmimeData = "Exist" Then
						SmimeDelInfo.Add(addressInfo.SmimeSetting)
					End If
					addressInfo = Nothing
				Next

				For index = 0 To pgrList.Count - 1
					addressInfo = m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.ItemByKeyNo(pgrList.Item(index).KeyNo).SendConfiguration.AddressInfo
					If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
						If Not addressInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
							SmimeSetInfo.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
						End If
					ElseIf addressInfo.SmimeData = "Exist" Then
						SmimeDelInfo.Add(addressInfo.SmimeSetting)
					End If
					addressInfo = Nothing
				Next

			Else
				For index = 0 To abbrList.Count - 1
					' Main entries are found by position: AbbrNo "0012" becomes index 11, so B02's
					' collection must hold entry n at index n-1.
					addressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
					If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
						If Not addressInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
							SmimeSetInfo.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
						End If
					ElseIf addressInfo.SmimeData = "Exist" Then
						SmimeDelInfo.Add(addressInfo.SmimeSetting)
					End If
					addressInfo = Nothing
				Next

				For index = 0 To pgrList.Count - 1
					addressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
					If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
						If Not addressInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
							SmimeSetInfo.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
						End If
					ElseIf addressInfo.SmimeData = "Exist" Then
						SmimeDelInfo.Add(addressInfo.SmimeSetting)
					End If
					addressInfo = Nothing
				Next
			End If

			' Both lists are newly created on each call, so the caller's variables are replaced
			' rather than appended to.
			addList = SmimeSetInfo
			delList = SmimeDelInfo
		End Sub

		''' <summary>
		''' Smime登録・削除用リスト作成(for Package)
		''' </summary>
		''' <param name="abbrList">宛先規定</param>
		''' <param name="addList">[out]追加(書込むもの)リスト</param>
		''' <param name="delList">[out]削除(書込まないもの)リスト</param>
		''' <remarks></remarks>
		Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
			' Package variant for abbreviations only, with the same add/delete rule and the same
			' position-based lookup (AbbrNo n read from index n-1 of B02).
			Dim SmimeSetInfo As New CSMimeSettingList
			Dim SmimeDelInfo As New CSMimeSettingList
			Dim addressInfo As CAddressInfo
			Dim index As Integer


			For index = 0 To abbrList.Count - 1
				addressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
				If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
					If Not addressInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
						SmimeSetInfo.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
					End If
				ElseIf addressInfo.SmimeData = "Exist" Then
					SmimeDelInfo.Add(addressInfo.SmimeSetting)
				End If
				addressInfo = Nothing
			Next

			addList = SmimeSetInfo
			delList = SmimeDelInfo
		End Sub

		''' <summary>
		''' Smime登録・削除用リスト作成(for Package)
		''' </summary>
		''' <param name="pgrList">プログラムキー規定</param>
		''' <param name="addList">[out]追加(書込むもの)リスト</param>
		''' <param name="delList">[out]削除(書込まないもの)リスト</param>
		''' <remarks></remarks>
		Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
			' Package variant for program keys; for example, KeyNo "0003" is read from index 2 of
			' B02's program key collection.
			Dim SmimeSetInfo As New CSMimeSettingList
			Dim SmimeDelInfo As New CSMimeSettingList
			Dim addressInfo As CAddressInfo
			Dim index As Integer

			For index = 0 To pgrList.Count - 1
				addressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
				If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
					If Not addressInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
						SmimeSetInfo.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
					End If
				ElseIf addressInfo.SmimeData = "Exist" Then
					SmimeDelInfo.Add(addressInfo.SmimeSetting)
				End If
				addressInfo = Nothing
			Next
			addList = SmimeSetInfo
			delList = SmimeDelInfo
		End Sub

		''' <summary>
		''' Smime削除用リスト作成
		''' </summary>
		''' <param name="abbrList">宛先規定</param>
		''' <param name="pgrList">プログラムキー規定</param>
		''' <param name="delList">[out]削除(書込まないもの)リスト</param>
		''' <remarks></remarks>
		Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef delList As CSMimeSettingList)
			' No Longer Required, Alls SMime Deactivated before deleting any ADRR Item
		End Sub

		''' <summary>
		''' パブリックボックス(Groupが公開されているUser Box)をPrivateにする
		''' </summary>
		''' <param name="oUserBoxList">Deviceの持つUser Box List</param>
		''' <returns>成功/失敗</returns>
		''' <remarks>ＡＣ対象外</remarks>
		Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
			' Sends one change-owner request per box whose attribute is "Private", giving it the
			' Public owner with ServerIndex 1 and TrackID 1. It stops at the first reply that is
			' not an ACK. Boxes with any other attribute are skipped without a status message. The
			' result is False on the first refused request or any exception, and True otherwise.
			Dim strResponse As String
			Dim strRequestMessage As String

			Dim lngcountNum As Integer = 0
			Dim maxNumOfExecCommand As Integer = 1000

			Dim oBoxInfo As CBoxInfo
			Dim isResult As Boolean = True

			Dim iTrackIndex As String

			' Status text is built as resource text, total, slash, current number, slash, total.
			' Example: for the second of three boxes it reads <text>3/2/3.
			Dim strMsg As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
			Dim strTail As String = "/" & oUserBoxList.Count
			Try
				For intNum As Integer = 0 To oUserBoxList.Count - 1
					'公開する必要のある内容をチェック
					oBoxInfo = oUserBoxList.Item(intNum)
					If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
						RaiseEvent NextDevice(strMsg & (intNum + 1) & strTail)

						iTrackIndex = "1"
						strRequestMessage = String.Format("<AppReqChangeUserBoxOwner>" & _
						  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
						  "<LockKey>{1}</LockKey>" & _
						  "<NewOwnerInfo>" & _
						  "<UserType>Public</UserType>" & _
						  "<UserName>Public</UserName>" & _
						  "<ServerIndex>1</ServerIndex>" & _
						  "<TrackID>{2}</TrackID>" & _
						  "</NewOwnerInfo>" & _
						  "<BoxInfo>" & _
						  "<BoxID>{3}</BoxID>" & _
						  "</BoxInfo>" & _
						"</AppReqChangeUserBoxOwner>", _
						m_AuthKey, m_LockKey, iTrackIndex, oBoxInfo.BoxID)

						'認証キーはログに出力しない
						myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", _
						  strRequestMessage.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>********</AuthKey>"))

						strResponse = m_Req.Request("AppReqChangeUserBoxOwner", lngcountNum, maxNumOfExecCommand, strRequestMessage)

						myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", strResponse)
						m_Response = strResponse

						' m_Response keeps the last raw reply. When the reply is not an ACK, the
						' error details are parsed into m_Fault, which LastSdkErrorInfo and
						' LastOpenAPIErrorDetail expose.
						If Not CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
							m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)

							isResult = False
							log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
							Exit For
						End If

						' Each box's outcome is logged with its BoxID; the loop moves to the next
						' box only after an ACK.
						log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
					End If
				Next
			Catch ex As Exception
				isResult = False
				log("ChangeBoxTypeToPublic", False, "Exception", "Public")
			End Try

			Return isResult
		End Function

		Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
		''' <summary>
		''' Target of the reflection hookup in WriteDeviceInfo. It must stay Public, because
		''' GetMethod called with only a name searches public methods.
		''' </summary>
		Public Sub OnNextDevice(ByVal sStatus As String)
			RaiseEvent NextDevice(sStatus)
		End Sub

		''' <summary>
		''' DevRptCallBack memberure of Callback Message:1000 files or more
		''' </summary>
		''' <param name="sender">Callbacked DevReqManager</param>
		''' <param name="e">Callback parameters</param> 
		Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevReqCallbackArg)

			'一度だけの処理
			Dim isResult As Boolean = True

			' Handles both package report types. Reports from other addresses are ignored. A
			' result report with FileID FILEID_LAST folds the final result into
			' m_PackageWriteResult and sets m_ReceivedRptCallback, which ends the polling loops.
			' Other result reports AND their success into m_PackageWriteResult and log
			' per-category errors. Status reports show remaining counts and restart the countdown.
			' All exceptions are swallowed, so a malformed report never escapes into
			' DevReqManager.
			Dim deviceSetPackageData As New CDevRptSetPackageDataResult
			Dim deviceSetPackageDataStatus As New CDevRptSetPackageDataStatus

			Dim intFailNum As Integer
			Dim isSuccess As Boolean = False

			Try

				' Only reports whose device IP equals this device's host address, after
				' toIpAddress conversion, are handled.
				If (e.DeviceInfo.IPAddress.Equals(CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress))) Then

					If (e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult")) Then
						'Log result
						deviceSetPackageData = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

						' FILEID_LAST marks the closing report of the transfer; any other FileID
						' reports a single package file.
						If deviceSetPackageData.FileID = FILEID_LAST Then
							' Received All Package Data

							If (deviceSetPackageData.ResultInfo.Result = CResultInfo.ResultEnum.Success) Then
								' isResult is never changed from True, so a successful last report
								' keeps whatever earlier reports left, and a failed one forces
								' False.
								m_PackageWriteResult = m_PackageWriteResult And isResult
							Else
								m_PackageWriteResult = False
							End If
							m_ReceivedRptCallback = True
						Else

							' Get Result of Execute Command
							If (deviceSetPackageData.ResultInfo.Result = CResultInfo.ResultEnum.Success) Then
								isSuccess = True
							Else
								isSuccess = False
							End If

							' Results accumulate: once any report fails, m_PackageWriteResult
							' stays False for the rest of the transfer.
							m_PackageWriteResult = m_PackageWriteResult And isSuccess

							' RequestItem selects the category. Each branch logs the overall
							' success, shows a status line and counts the entries of SetErrorList,
							' taking 0 when the list is Nothing.
							Select Case deviceSetPackageData.RequestItem
								Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("Abbr"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Abbr")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										' Abbreviation errors for which
										' SetWriteFailedStatusForAbbrForPackage returns True
										' against the local DeviceData entries are taken off the
										' failure count; the rest are logged. Example: 5 errors
										' with 4 returning True give intFailNum 1, so the executed
										' count is target minus 1.
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											If CMessageUtility.SetWriteFailedStatusForAbbrForPackage(m_targetDevice.DeviceData.Address.AbbrCollection, errorInfo) = True Then
												intFailNum -= 1
											Else
												' The resource text is formatted with the error's ID
												' as {0}; the appended "({1})" shows its
												' SetErrorCode.
												rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
											End If
										Next
									End If
									m_nAbbrExecutedCount = m_nAbbrTargetCount - intFailNum
								' S/MIME, biometric and card reports only log their errors; no
								' executed count is updated for them.
								Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("AbbrSmime"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("AbbrSmime")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("WriteAbbrSmime") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
								Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("UserAuthData"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
								Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("UserAuthData"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
								Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("GroupAbbr"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("GroupAbbr")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("RegistGroupAbbr") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
									m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - intFailNum
								Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("ProgramKey"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKey")))
									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("RegistProgramKey") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
									m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - intFailNum
								Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("ProgramKeySmime"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKeySmime")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("WriteProgramKeySmime") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
								Case CDevRptSetPackageDataResult.RequestItemEnum.Track
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("TrackSetting"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("TrackSetting")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("RegistTrackSetting") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
									m_nTrackExecutedCount = m_nTrackTargetCount - intFailNum
								Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("UserSetting"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserSetting")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("RegistUserAuthSetting") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
									m_nUserExecutedCount = m_nUserTargetCount - intFailNum
								Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("Photo"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Photo")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
									m_nAbbrTargetCount = m_nAbbrTargetCount - intFailNum
								Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
									log("SetPackageDataResult", isSuccess, CSdkSequence.GetMessageResource("UserBox"))
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserBox")))

									'Set Number of Succeeded
									If deviceSetPackageData.ResultInfo.SetErrorList Is Nothing Then
										intFailNum = 0
									Else
										intFailNum = deviceSetPackageData.ResultInfo.SetErrorList.Length
										For Each errorInfo As CSetErrorInfo In deviceSetPackageData.ResultInfo.SetErrorList
											rptlog(String.Format(CSdkSequence.GetMessageResource("CreatePrivateBox") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
										Next
									End If
									m_nAbbrTargetCount = m_nAbbrTargetCount - intFailNum
							End Select

						End If

					ElseIf (e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus")) Then
						' Status handling has its own Try, so a failed lookup loses only that
						' message and the countdown below is still reset.
						Try
							'Get File ID
							deviceSetPackageDataStatus = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

							' m_HashTableFileID maps a FileID to a table of job-type keys. The
							' first key found, in the order tested below, picks the status
							' message, and its nested table maps CurrentID to the value shown. A
							' FileID missing from the table gives no message but still resets the
							' countdown.
							If deviceSetPackageDataStatus IsNot Nothing AndAlso m_HashTableFileID.ContainsKey(deviceSetPackageDataStatus.FileID) Then
								Dim htbJobType As Hashtable = CType(m_HashTableFileID.Item(deviceSetPackageDataStatus.FileID), Hashtable)
								Dim htbRemainCount As Hashtable

								If htbJobType.ContainsKey("DeleteTrackMsg") Then
									htbRemainCount = CType(htbJobType.Item("DeleteTrackMsg"), Hashtable)
									' An unknown CurrentID makes Hashtable.Item return Nothing and
									' ToString throw; the inner Catch then drops only this
									' message.
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteTrackStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("SetTrackSettingAppendMsg") Then
									htbRemainCount = CType(htbJobType.Item("SetTrackSettingAppendMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetTrackStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("DeleteUserAuthSettingMsg") Then
									htbRemainCount = CType(htbJobType.Item("DeleteUserAuthSettingMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("RegistUserAuthSettingMsg") Then
									htbRemainCount = CType(htbJobType.Item("RegistUserAuthSettingMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("CreateUserBoxMsg") Then
									htbRemainCount = CType(htbJobType.Item("CreateUserBoxMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("CreateUserBoxStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("SetUserAuthDataMsg") Then
									htbRemainCount = CType(htbJobType.Item("SetUserAuthDataMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserAuthDataStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("DeleteUserAuthDataMsg") Then
									htbRemainCount = CType(htbJobType.Item("DeleteUserAuthDataMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserAuthDataStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("SetSMimeMsg") Then
									htbRemainCount = CType(htbJobType.Item("SetSMimeMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetSMimeStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("DeleteSMimeMsg") Then
									htbRemainCount = CType(htbJobType.Item("DeleteSMimeMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteSMimeStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("SetPhotoDataMsg") Then
									htbRemainCount = CType(htbJobType.Item("SetPhotoDataMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPhotoDataStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("SetAbbrMsg") Then
									htbRemainCount = CType(htbJobType.Item("SetAbbrMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetAbbrStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("DeleteAbbrMsg") Then
									htbRemainCount = CType(htbJobType.Item("DeleteAbbrMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteAbbrStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("SetGroupAbbrMsg") Then
									htbRemainCount = CType(htbJobType.Item("SetGroupAbbrMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetGroupAbbrStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("DeleteGroupAbbrMsg") Then
									htbRemainCount = CType(htbJobType.Item("DeleteGroupAbbrMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteGroupAbbrStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("DeleteProgramKeyMsg") Then
									htbRemainCount = CType(htbJobType.Item("DeleteProgramKeyMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteProgramKeyStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								ElseIf htbJobType.ContainsKey("SetProgramKeyMsg") Then
									htbRemainCount = CType(htbJobType.Item("SetProgramKeyMsg"), Hashtable)
									RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetProgramKeyStatusMsg"), htbRemainCount.Item(deviceSetPackageDataStatus.CurrentID).ToString))
								End If
							End If
						Catch ex As Exception

						End Try

						'状態通知を受けたので残り時間をリセットする
						Dim CountTime As Double = CALLBACK_TIMEOUT / 12 'CALLBACK_TIMEOUT秒
						' Every status report restarts the countdown at 600 / 12 = 50 polls. At 3
						' seconds per poll, about 150 seconds without any status report are needed
						' before the waiting loop gives up.
						m_CountDownValue = CInt(CountTime)

					End If
				End If
			Catch ex As Exception
			End Try

		End Sub

		''' <summary>
		''' 宛先データの書込み処理を行う(for Package)
		''' </summary>
		Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection, ByVal oRegistProgramList As CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean

			' Queues the whole main address write as package data, starts it, then blocks and
			' polls until DevRptCallBack reports the last file or the countdown runs out. The
			' callbacks are registered before any data is queued and removed in Finally on every
			' exit, and the DevReqManager is discarded afterwards. Returns the accumulated
			' m_PackageWriteResult, which is also False on timeout; any exception returns False.
			Dim deviceNetDesc As DeviceNetDescription = Nothing
			Try
				m_HashTableFileID = New Hashtable

				Dim listDelPgrSMime As CSMimeSettingList = Nothing
				Dim listDelAbbrSMime As CSMimeSettingList = Nothing
				Dim listRegistSMimeAbbr As CSMimeSettingList = Nothing
				Dim listRegistSMimePgr As CSMimeSettingList = Nothing

				' The S/MIME lists are computed before updateForVersion changes the DeviceData
				' entries in place.
				Me.getSetAbbrSmimeListForPackage(oRegistAbbrList, listRegistSMimeAbbr, listDelAbbrSMime)
				Me.getSetProgramSmimeListForPackage(oRegistProgramList, listRegistSMimePgr, listDelPgrSMime)

				' [宛先と（グループ）とプログラムキーデータのパッケージ書込み]
				updateForVersion()

				' 1(0-3). FileIDを初期化
				m_FileID = 0

				' Set CallBack
				deviceNetDesc = New DeviceNetDescription
				deviceNetDesc.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)

				' Cleared before the callbacks are registered, so a flag left by an earlier
				' transfer cannot end this wait at once.
				m_ReceivedRptCallback = False

				' A new DevReqManager for each transfer, given a callback timeout of 600 * 1000 =
				' 600000.
				m_DevReqManager = DevReqManagerFactory.CreateInstance()
				m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

				' The callback port follows the request channel: the SSL port when m_Req uses SSL,
				' the plain port otherwise.
				If m_Req.UseSSL = True Then
					m_DevReqManager.IsSSL = True
					m_CurrentCallbackPort = m_CallBackPortSsl
				Else
					m_DevReqManager.IsSSL = False
					m_CurrentCallbackPort = m_CallBackPort
				End If

				' The certificate file lies under the local application data folder; the folder
				' part uses the platform separator and the file part a fixed backslash.
				Dim CertificateFile As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
				Dim CerificatePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
				CerificatePath += CertificateFile
				m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", CerificatePath)

				'3.CallbackとResult取得
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)
				' Both report types go to DevRptCallBack, which tells them apart by message name.
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)

				' DELETE Abbreveation.Program Key.Scan Setting.Send Scan Setting List.Sender Certificate Data
				If (Not DeleteProgramKeySmimeByPackage(listDelPgrSMime, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' DELETE Abbreveation.Abbreviation Information(SMime)
				If (Not DeleteAbbrSmimeByPackage(listDelAbbrSMime, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' DELETE Program Key
				If (Not DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' DELETE Group Abbreveation
				If (Not DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
					Return False
				End If

				' DELETE Abbreveation
				If (Not DeleteAbbrByPackage(m_nAbbrExecutedCount, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_ABBR
					Return False
				End If

				' Regist Abbreveation
				If (Not WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_ABBR
					Return False
				End If
				' Regist Group Abbreveation
				If (Not WriteGroupAbbrByPackage(bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_GROUPABBR
					Return False
				End If
				' Regist Program Key
				If (Not WriteProgramKeyByPackage(oRegistProgramList, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				' Regist SMime to Abbreviation
				If (Not WriteAbbrSmimeByPackage(listRegistSMimeAbbr, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				' Regist SMime to Program Key
				If (Not WriteProgramKeySmimeByPackage(listRegistSMimePgr, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				' Set True only after every queue call has succeeded; from here on, DevRptCallBack
				' can only lower it.
				m_PackageWriteResult = True

				' bActiveJobChk is passed unchanged to every queue call and to the start call.
				WriteStartByPackage(bActiveJobChk)
				Dim CountTime As Double = CALLBACK_TIMEOUT / 12 'CALLBACK_TIMEOUT秒
				m_CountDownValue = CInt(CountTime)
				' Upper bound of 2400 * 3 = 7200 polls at 3 seconds each, about 6 hours, which
				' applies even while status reports keep resetting the countdown.
				Dim intWaitCount As Integer = 2400 * 3
				For lngCount As Integer = 1 To intWaitCount
					If m_ReceivedRptCallback Then
						' Get Result
						Exit For
					Else
						' The current progress value is raised again on each poll, so listeners
						' keep updating during the wait.
						RaiseProgressEvent(m_ProgressValue)
						m_CountDownValue -= 1

						' Timeout after 50 polls without a status report, about 150 seconds; the
						' result becomes False.
						If m_CountDownValue <= 0 Then
							m_PackageWriteResult = False
							Exit For
						End If

						System.Threading.Thread.Sleep(3000)
					End If
				Next
				Return m_PackageWriteResult

			Catch ex As Exception
				Return False
			Finally
				Try
					'Unsubscribe for reply to gets of machine info
					If (Not m_DevReqManager Is Nothing) Then
						Try
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", deviceNetDesc, m_CurrentCallbackPort)
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", deviceNetDesc, m_CurrentCallbackPort)

						Catch ex As Exception
						End Try
					End If
				Catch ex As Exception
				End Try
				' Cleared so the next transfer creates its own manager.
				m_DevReqManager = Nothing

			End Try
		End Function

		''' <summary>
		''' Updating list for version.
		''' </summary>
		Private Sub updateForVersion()
			' Adjusts the main address entries in place for m_OapVersion before a package
			' transfer. It also collects the numbers of fax abbreviations and fax groups so
			' UpdateProgramKey can check program key destinations against them.
			Dim vIsVLAN As Boolean = True

			Dim isFaxResolution600 As Boolean

			' isFaxResolution600 keeps its default False unless the device's Ifax maximum
			' resolution is "UltraSuperFine".
			If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
				isFaxResolution600 = True
			End If

			Dim listBefFaxAbbr As New StringCollection
			Dim listBefFaxGroupAbbr As New StringCollection
			For Each abbr As CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
				CVersionConvertUtility.UpdateAbbr(abbr, m_OapVersion)

				'VLAN切替Address3.2用NeashTableの設定
				If CVersionConvertUtility.IsFaxAddress(abbr) Then
					' Numbers are normalised through Convert.ToInt32; for example "0042" is stored
					' as "42". A non-numeric number throws.
					listBefFaxAbbr.Add(System.Convert.ToInt32(abbr.AbbrNo).ToString)
				End If

				' Without the UltraSuperFine maximum, Ifax entries get Resol600_600 set to
				' "false".
				If Not isFaxResolution600 AndAlso "Ifax".Equals(abbr.SendConfiguration.AddressInfo.SendMode) Then
					abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
				End If
			Next
			' Groups are updated after every abbreviation, against the already updated
			' abbreviation collection.
			CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection, m_targetDevice.DeviceData.Address.AbbrCollection, m_OapVersion)
			For Each _group As CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
				'VLAN切替Address3.2用NeashTableの設定
				If _group.SendGroup = "Fax" Then
					listBefFaxGroupAbbr.Add(System.Convert.ToInt32(_group.GroupAbbrNo).ToString)
				End If
			Next
			For Each programKey As CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
				CVersionConvertUtility.UpdateProgramKey(programKey, _
				  listBefFaxAbbr, listBefFaxGroupAbbr, m_OapVersion, vIsVLAN)

				If Not isFaxResolution600 AndAlso "Ifax".Equals(programKey.SendConfiguration.AddressInfo.SendMode) Then
					programKey.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
				End If
			Next

		End Sub

		''' <summary>
		''' 認証の書込み処理を行う(for Package)
		''' </summary>
		Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
			' Package form of the main authentication write. It repeats WriteAuthData's conflict
			' checks, registers the report callbacks, and queues deletes and writes for tracks,
			' users, biometric or card data and private boxes. It then starts the transfer and
			' waits. Counter clearing and the operation level write are sent only after the last
			' report arrives. A timeout returns False without setting LastError.
			Dim iIndex As Integer
			Dim iCount As Integer
			Dim isError As Boolean

			Dim deviceNetDesc As DeviceNetDescription = Nothing

			'デバイスの設定とユーザーの設定が異なっている場合、以降の処理を中断する
			If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False) Then
				LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
				Return False
			End If

			If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse _
			  m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then

				'ユーザー認証が使用されている状況で認証方式が変更されている場合、書込み処理を行わない
				If (Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If

			End If

			Dim isAuthTypeServer As Boolean = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()

			Dim listComRegist As CUserInfoCollection = Nothing
			Dim listTrackRegist As CTrackInfoCollection
			Dim listUserBox As CUserBoxList             '(Not IsAuthTypeServer)
			Dim listComRvBiometric As CUserInfoCollection = Nothing
			Dim listComDelBiometric As CUserInfoCollection = Nothing
			Dim listComRvIcCard As CUserInfoCollection = Nothing
			Dim listComDelIcCard As CUserInfoCollection = Nothing

			Dim listComDelete As CUserInfoCollection    '(Not IsAuthTypeServer)
			Dim listTrackDelete As CTrackInfoCollection '(Not IsAuthTypeServer)
			Dim listCallBackDelete As CUserInfoCollection

			Try
				' The FileID counter and FileID table are reset for each transfer; DevRptCallBack
				' reads the table to build status messages.
				m_FileID = 0
				m_HashTableFileID = New Hashtable

				' Set CallBack
				deviceNetDesc = New DeviceNetDescription
				deviceNetDesc.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)

				m_ReceivedRptCallback = False

				m_DevReqManager = DevReqManagerFactory.CreateInstance()
				m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

				If m_Req.UseSSL = True Then
					m_DevReqManager.IsSSL = True
					m_CurrentCallbackPort = m_CallBackPortSsl
				Else
					m_DevReqManager.IsSSL = False
					m_CurrentCallbackPort = m_CallBackPort
				End If

				Dim CertificateFile As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
				Dim CerificatePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
				CerificatePath += CertificateFile
				m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", CerificatePath)

				'3.CallbackとResult取得
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)

				' 1. Regist Public Box Group & User Setting
				listComRegist = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice, False)
				' 0.5 Set Public User Setting Permanent Setting
				CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, False)
				' 2.Descrip User Track Information
				listTrackRegist = CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)
				' 3.For Detail Info Update Operator & Detail Info User Id 
				listCallBackDelete = CAuthDataUtility.CreateAppendUserList(m_targetDevice, False)
				If bolIsBioMetric Then
					' 5.1. ユーザー指紋データ登録
					listComRvBiometric = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)
					' 9.6. 指紋ユーザーデータ無しへの切り替え
					listComDelBiometric = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)
				End If
				If bolIsIcCard Then
					' 5.2. IC認証切り替え 認証番号確認
					listComRvIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)
					' 9.8. IC認証切り替え 元のアカウント削除
					listComDelIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
					  listComRegist)
				End If
				'いったん外部のユーザー登録をする(ICカードのみ遅延登録)
				listComRegist.Clear()

				' 1. Regist Public Box Group & User Setting
				listComRegist = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)

				' 7. Delete Command Call User Account and Detail Info User
				listComDelete = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, False)
				' 8.Descripble User Track Info
				listTrackDelete = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)
				' 1-Start***********************************************************

				If (m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered) Then
					'認証設定の書込み処理が必要な場合は、書込んでも良いか、ユーザーに問い合わせる
					If (WriteDevicePermanentSetting_Authentication() = False) Then
						LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return False
					End If
				End If

				Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

				'WS 機器設定書込み 外部5ユーザー登録の前に実行
				' Set Public User Setting Permanent Setting Deviceへの書込みを行う
				If (Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso Not WritePublicUser()) Then
					' As in the per-item path, a failed public user write is recorded but does not
					' stop the sequence.
					LastError = ESDKLIBERROR.SET_AUTHSETTING
				End If

				' Tracks are queued delete-first, then, with track management on, the tracks to
				' register. Users likewise are deleted before registration.
				If (Not DeleteTrackByPackage(listTrackDelete, iIndex, 0)) Then
					LastError = ESDKLIBERROR.DELETE_TRACK
					Return False
				End If

				If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso _
				  (Not WriteTrackByPackage(listTrackRegist, iIndex, 0)) Then
					LastError = ESDKLIBERROR.SET_TRACK
					Return False
				End If

				If (Not DeleteUserByPackage(listComDelete, iCount, 0)) Then
					LastError = ESDKLIBERROR.DELETE_USER
					Return False
				End If

				If (IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
					If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
						' Track links are checked against DeviceData's track list before the users
						' are queued.
						updateLinkTrackID(listComRegist, m_targetDevice.DeviceData.Authentication.TrackCollection)
					End If

					If (Not WriteUserByPackage(listComRegist, iCount, 0)) Then
						LastError = ESDKLIBERROR.SET_USERAUTH
						Return False
					End If

					If bolIsBioMetric Then
						' NO.8のCallbackで設定されたAuth No.をDetailInfoデータに設定する
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvBiometric)
					End If
					If bolIsIcCard Then
						' NO.8のCallbackで設定されたAuth No.をDetailInfoデータに設定する
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvIcCard)
					End If

					If bolIsBioMetric Then
						If (Not DeleteUserAuthDataByPackage(listComDelBiometric)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						If (Not WriteUserAuthDataByPackage(listComRvBiometric)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
					End If
					If bolIsIcCard Then
						If (Not DeleteUserAuthDataByPackage(listComDelIcCard)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						If (Not WriteUserAuthDataByPackage(listComRvIcCard)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
					End If
				End If


				'パブリックユーザーボックスを作成する必要がある場合
				If m_CreateUserBoxAuto = True AndAlso m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = False Then
					Dim listCreatedBox As New ArrayList
					listUserBox = CAuthDataUtility.CreateRegistBoxList(listCallBackDelete, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, listCreatedBox)
					If Not CreateUserPrivateBoxByPackage(listUserBox, m_BoxNameToUserName) Then
						LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
						Return False
					End If
				End If

				'For use Package when Count >= 1000
				m_PackageWriteResult = True

				' The start call always receives False here, whereas the address package writers
				' pass their bActiveJobChk.
				WriteStartByPackage(False)


				' Receive Callback
				Dim CountTime As Double = CALLBACK_TIMEOUT / 12 'CALLBACK_TIMEOUT秒

				m_CountDownValue = CInt(CountTime)
				Dim intWaitCount As Integer = 2400 * 3
				For lngCount As Integer = 1 To intWaitCount
					If m_ReceivedRptCallback Then
						' Get Result
						Exit For
					Else
						RaiseProgressEvent(m_ProgressValue)
						m_CountDownValue -= 1

						If m_CountDownValue <= 0 Then
							' Only a timeout sets isError. A failure reported by the device shows
							' up through m_PackageWriteResult, which is returned at the end.
							isError = True
							Exit For
						End If

						System.Threading.Thread.Sleep(3000)
					End If
				Next

				' Received Error or Timeout
				If isError Then
					Return False
				End If

				' Counters are cleared with direct commands after the package has finished, for
				' the same track and user lists that were queued.
				If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso (Not ClearTrackCounter(listTrackRegist)) Then
					LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
					Return False
				End If

				If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso (Not ClearUserCounter(listComRegist)) Then
					LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
					Return False
				End If

				' Set Access Functions----------------------
				Me.IsModedOperation = Me.isModifiedOperationLevel()
				If (Me.IsModedOperation) Then
					If (Not Me.WriteOperationLevelSetting()) Then
						LastError = ESDKLIBERROR.GET_OPTION
						Return False
					End If
				End If

			Finally

				listComRegist = Nothing
				listTrackRegist = Nothing
				listUserBox = Nothing
				listComRvBiometric = Nothing
				listComDelBiometric = Nothing
				listComRvIcCard = Nothing
				listComDelIcCard = Nothing

				listComDelete = Nothing
				listTrackDelete = Nothing
				listCallBackDelete = Nothing

				RaiseEvent NextDevice("")
				Try
					'Unsubscribe for reply to gets of machine info
					If (Not m_DevReqManager Is Nothing) Then
						Try
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", deviceNetDesc, m_CurrentCallbackPort)
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", deviceNetDesc, m_CurrentCallbackPort)

						Catch ex As Exception
						End Try
					End If
				Catch ex As Exception
				End Try
				m_DevReqManager = Nothing

			End Try
			' Returns the result accumulated by the callback when no step returned earlier.
			Return m_PackageWriteResult
		End Function

		''' <summary>
		''' 認証の書込み処理を行う(for Package)
		''' </summary>
		Protected Function WriteAuthDataByPackageVLAN(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
			' VLAN package form. It queues only user deletes, user registration and biometric or
			' card data, waits for the last report, then clears user counters and writes the
			' operation level if it was modified.
			Dim iCount As Integer
			Dim isError As Boolean

			Dim deviceNetDesc As DeviceNetDescription = Nothing

			'デバイスの設定とユーザーの設定が異なっている場合、以降の処理を中断する
			If (m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01VLAN.Authentication.AuthSetting) = False) Then
				LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
				Return False
			End If

			'ユーザー認証が使用されている状況で認証方式が変更されている場合、書込み処理を行わない
			If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None Then
				If (Not m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting)) Then
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If
			End If

			Dim isAuthTypeServer As Boolean = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()
			Dim listComRegist As CUserInfoCollection = Nothing
			Dim listComRvBiometric As CUserInfoCollection = Nothing
			Dim listComDelBiometric As CUserInfoCollection = Nothing
			Dim listComRvIcCard As CUserInfoCollection = Nothing
			Dim listComDelIcCard As CUserInfoCollection = Nothing

			Dim listComDelete As CUserInfoCollection    '(Not IsAuthTypeServer)

			Try
				m_FileID = 0
				m_HashTableFileID = New Hashtable

				' Set CallBack
				deviceNetDesc = New DeviceNetDescription
				deviceNetDesc.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)
				m_ReceivedRptCallback = False

				m_DevReqManager = DevReqManagerFactory.CreateInstance()
				m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

				If m_Req.UseSSL = True Then
					m_DevReqManager.IsSSL = True
					m_CurrentCallbackPort = m_CallBackPortSsl
				Else
					m_DevReqManager.IsSSL = False
					m_CurrentCallbackPort = m_CallBackPort
				End If

				Dim CertificateFile As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
				Dim CerificatePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
				CerificatePath += CertificateFile
				m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", CerificatePath)

				'3.CallbackとResult取得
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)

				' 0. Regist Public Box Group & User Setting
				listComRegist = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice, True)
				If bolIsBioMetric Then
					' 5.1. ユーザー指紋データ登録
					listComRvBiometric = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
					' 9.6. 指紋ユーザーデータ無しへの切り替え
					listComDelBiometric = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
				End If
				If bolIsIcCard Then
					' 5.2. IC認証切り替え 認証番号確認
					listComRvIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
					' 9.8. IC認証切り替え 元のアカウント削除
					listComDelIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
					  listComRegist)
				End If

				'いったん外部のユーザー登録をする(ICカードのみ遅延登録)
				listComRegist.Clear()
				listComRegist = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackageVLAN(m_targetDevice)

				' 7. Delete Command Call User Account and Detail Info User
				listComDelete = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, True)
				' 1-Start***********************************************************

				If (m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = EEditFlag.Registered) Then
					'認証設定の書込み処理が必要な場合は、書込んでも良いか、ユーザーに問い合わせる
					If (WriteDevicePermanentSetting_AuthenticationVLAN() = False) Then
						LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return False
					End If
				End If

				Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.Copy()

				'WS 機器設定書込み 外部5ユーザー登録の前に実行
				' Set Public User Setting Permanent Setting Deviceへの書込みを行う
				If (Me.isPublicOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) AndAlso Not WritePublicUserVLAN()) Then
					LastError = ESDKLIBERROR.SET_AUTHSETTING
				End If

				If (Not DeleteUserByPackageVLAN(listComDelete, iCount)) Then
					LastError = ESDKLIBERROR.DELETE_USER
					Return False
				End If

				If (IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting)) Then
					If (Not WriteUserByPackageVLAN(listComRegist, iCount)) Then
						LastError = ESDKLIBERROR.SET_USERAUTH
						Return False
					End If

					If bolIsBioMetric Then
						' NO.8のCallbackで設定されたAuth No.をDetailInfoデータに設定する
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvBiometric)
					End If
					If bolIsIcCard Then
						' NO.8のCallbackで設定されたAuth No.をDetailInfoデータに設定する
						CAuthDataUtility.UpdateAuthNo(listComRegist, listComRvIcCard)
					End If

					If bolIsBioMetric Then
						If (Not DeleteUserAuthDataByPackageVLAN(listComDelBiometric)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						If (Not WriteUserAuthDataByPackageVLAN(listComRvBiometric)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
					End If
					If bolIsIcCard Then
						If (Not DeleteUserAuthDataByPackageVLAN(listComDelIcCard)) Then
							LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
							Return False
						End If

						If (Not WriteUserAuthDataByPackageVLAN(listComRvIcCard)) Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
					End If
				End If

				'For use Package when Count >= 1000
				m_PackageWriteResult = True
				' The VLAN start call also always receives False.
				WriteStartByPackageVLAN(False)
				' Receive Callback
				Dim CountTime As Double = CALLBACK_TIMEOUT / 12 'CALLBACK_TIMEOUT秒
				m_CountDownValue = CInt(CountTime)

				Dim intWaitCount As Integer = 2400 * 3
				For lngCount As Integer = 1 To intWaitCount
					If m_ReceivedRptCallback Then
						' Get Result
						Exit For
					Else
						RaiseProgressEvent(m_ProgressValue)
						m_CountDownValue -= 1

						If m_CountDownValue <= 0 Then
							isError = True
							Exit For
						End If

						System.Threading.Thread.Sleep(3000)
					End If
				Next

				' Received Error or Timeout
				If isError Then
					Return False
				End If

				' 6-Start***********************************************************
				If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) AndAlso (Not ClearUserCounterVLAN(listComRegist)) Then
					LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
					Return False
				End If
				'6-End***********************************************************

				' Set Access Functions----------------------
				Me.IsModedOperation = Me.isModifiedOperationLevel()

				If (Me.IsModedOperation) Then
					If (Not Me.WriteOperationLevelSetting()) Then
						LastError = ESDKLIBERROR.GET_OPTION
						Return False
					End If
				End If

			Finally
				listComRegist = Nothing
				listComRvBiometric = Nothing
				listComDelBiometric = Nothing
				listComRvIcCard = Nothing
				listComDelIcCard = Nothing

				listComDelete = Nothing

				RaiseEvent NextDevice("")
				Try
					'Unsubscribe for reply to gets of machine info
					If (Not m_DevReqManager Is Nothing) Then
						Try
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", deviceNetDesc, m_CurrentCallbackPort)
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", deviceNetDesc, m_CurrentCallbackPort)

						Catch ex As Exception
						End Try
					End If
				Catch ex As Exception
				End Try
				m_DevReqManager = Nothing

			End Try
			Return m_PackageWriteResult
		End Function

		''' <summary>
		''' 宛先データの書込み処理を行う(for Package)
		''' </summary>
		Protected Function WriteAddressDataByPackageVLAN(ByVal oRegistAbbrList As CAbbrCollection,
		   ByVal oRegistProgramList As CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean
			' VLAN copy of WriteAddressDataByPackage. It uses the VLAN S/MIME lists,
			' updateForVersionVLAN and the VLAN queue and start calls; the wait, timeout and
			' cleanup are the same.
			Dim deviceNetDesc As DeviceNetDescription = Nothing
			Try
				m_HashTableFileID = New Hashtable

				Dim listDelPgrSMime As CSMimeSettingList = Nothing
				Dim listDelAbbrSMime As CSMimeSettingList = Nothing
				Dim listRegistSMimeAbbr As CSMimeSettingList = Nothing
				Dim listRegistSMimePgr As CSMimeSettingList = Nothing

				' The VLAN S/MIME lists find entries by number in DeviceDataB02VLAN.
				Me.getSetAbbrSmimeListForPackageVLAN(oRegistAbbrList, listRegistSMimeAbbr, listDelAbbrSMime)
				Me.getSetProgramSmimeListForPackageVLAN(oRegistProgramList, listRegistSMimePgr, listDelPgrSMime)

				' [宛先と（グループ）とプログラムキーデータのパッケージ書込み]
				updateForVersionVLAN()

				' 1(0-3). FileIDを初期化
				m_FileID = 0

				' Set CallBack
				deviceNetDesc = New DeviceNetDescription
				deviceNetDesc.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)

				m_ReceivedRptCallback = False

				m_DevReqManager = DevReqManagerFactory.CreateInstance()
				m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

				If m_Req.UseSSL = True Then
					m_DevReqManager.IsSSL = True
					m_CurrentCallbackPort = m_CallBackPortSsl
				Else
					m_DevReqManager.IsSSL = False
					m_CurrentCallbackPort = m_CallBackPort
				End If

				Dim CertificateFile As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
				Dim CerificatePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
				CerificatePath += CertificateFile
				m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", CerificatePath)

				'3.CallbackとResult取得
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)
				m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), _
				  deviceNetDesc, m_CurrentCallbackPort)

				' DELETE Abbreveation.Program Key.Scan Setting.Send Scan Setting List.Sender Certificate Data
				If (Not DeleteProgramKeySmimeByPackageVLAN(listDelPgrSMime, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' DELETE Abbreveation.Abbreviation Information(SMime)
				If (Not DeleteAbbrSmimeByPackageVLAN(listDelAbbrSMime, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' DELETE Program Key
				If (Not DeleteProgramKeyByPackageVLAN(m_nProgramKeyExecutedCount, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
					Return False
				End If

				' DELETE Group Abbreveation
				If (Not DeleteGroupAbbrByPackageVLAN(m_nGroupAbbrExecutedCount, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
					Return False
				End If

				' DELETE Abbreveation
				If (Not DeleteAbbrByPackageVLAN(m_nAbbrExecutedCount, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.DELETE_ABBR
					Return False
				End If

				' Regist Abbreveation
				If (Not WriteAbbrByPackageVLAN(m_nAbbrExecutedCount, oRegistAbbrList, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_ABBR
					Return False
				End If

				' Regist Group Abbreveation
				If (Not WriteGroupAbbrByPackageVLAN(bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_GROUPABBR
					Return False
				End If

				' Regist Program Key
				If (Not WriteProgramKeyByPackageVLAN(oRegistProgramList, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				' Regist SMime to Abbreviation
				If (Not WriteAbbrSmimeByPackageVLAN(listRegistSMimeAbbr, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If

				' Regist SMime to Program Key
				If (Not WriteProgramKeySmimeByPackageVLAN(listRegistSMimePgr, bActiveJobChk)) Then
					LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
					Return False
				End If


				m_PackageWriteResult = True
				WriteStartByPackageVLAN(bActiveJobChk)
				Dim CountTime As Double = CALLBACK_TIMEOUT / 12 'CALLBACK_TIMEOUT秒
				m_CountDownValue = CInt(CountTime)

				Dim intWaitCount As Integer = 2400 * 3
				For lngCount As Integer = 1 To intWaitCount
					If m_ReceivedRptCallback Then
						' Get Result
						Exit For
					Else
						RaiseProgressEvent(m_ProgressValue)
						m_CountDownValue -= 1
						If m_CountDownValue <= 0 Then
							m_PackageWriteResult = False
							Exit For
						End If

						System.Threading.Thread.Sleep(3000)
					End If
				Next
				Return m_PackageWriteResult

			Catch ex As Exception
				Return False
			Finally
				Try
					'Unsubscribe for reply to gets of machine info
					If (Not m_DevReqManager Is Nothing) Then
						Try
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", deviceNetDesc, m_CurrentCallbackPort)
							m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", deviceNetDesc, m_CurrentCallbackPort)

						Catch ex As Exception
						End Try
					End If
				Catch ex As Exception
				End Try
				m_DevReqManager = Nothing

			End Try
		End Function

		''' <summary>
		''' Smime登録・削除用リスト作成(for Package)
		''' </summary>
		''' <param name="abbrList">宛先規定</param>
		''' <param name="addList">[out]追加(書込むもの)リスト</param>
		''' <param name="delList">[out]削除(書込まないもの)リスト</param>
		''' <remarks></remarks>
		Private Sub getSetAbbrSmimeListForPackageVLAN(ByVal abbrList As CAbbrCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
			' Same add/delete rule as getSetSmimeList, with entries found by AbbrNo in
			' DeviceDataB02VLAN.
			Dim SmimeSetInfo As New CSMimeSettingList
			Dim SmimeDelInfo As New CSMimeSettingList
			Dim addressInfo As CAddressInfo
			Dim index As Integer
			For index = 0 To abbrList.Count - 1
				addressInfo = m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemByAbbrNo(abbrList.Item(index).AbbrNo).SendConfiguration.AddressInfo
				If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
					If Not addressInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
						SmimeSetInfo.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
					End If
				ElseIf addressInfo.SmimeData = "Exist" Then
					SmimeDelInfo.Add(addressInfo.SmimeSetting)
				End If
				addressInfo = Nothing
			Next

			addList = SmimeSetInfo
			delList = SmimeDelInfo
		End Sub

		''' <summary>
		''' Smime登録・削除用リスト作成(for Package)
		''' </summary>
		''' <param name="pgrList">プログラムキー規定</param>
		''' <param name="addList">[out]追加(書込むもの)リスト</param>
		''' <param name="delList">[out]削除(書込まないもの)リスト</param>
		''' <remarks></remarks>
		Private Sub getSetProgramSmimeListForPackageVLAN(ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
			' Program key version, with entries found by KeyNo in DeviceDataB02VLAN.
			Dim SmimeSetInfo As New CSMimeSettingList
			Dim SmimeDelInfo As New CSMimeSettingList
			Dim addressInfo As CAddressInfo
			Dim index As Integer

			For index = 0 To pgrList.Count - 1
				addressInfo = m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.ItemByKeyNo(pgrList.Item(index).KeyNo).SendConfiguration.AddressInfo
				If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
					If Not addressInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
						SmimeSetInfo.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
					End If
				ElseIf addressInfo.SmimeData = "Exist" Then
					SmimeDelInfo.Add(addressInfo.SmimeSetting)
				End If
				addressInfo = Nothing
			Next
			addList = SmimeSetInfo
			delList = SmimeDelInfo
		End Sub

		''' <summary>
		''' Updating list for version.
		''' </summary>
		Private Sub updateForVersionVLAN()
			' Applies the same adjustments as updateForVersion to DeviceDataVLAN's entries. The
			' Ifax resolution limit still comes from the main DeviceDataB02 setting.
			Dim vIsVLAN As Boolean = True

			Dim isFaxResolution600 As Boolean

			If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
				isFaxResolution600 = True
			End If

			Dim listBefFaxAbbr As New StringCollection
			Dim listBefFaxGroupAbbr As New StringCollection
			For Each abbr As CAbbr In m_targetDevice.DeviceDataVLAN.Address.AbbrCollection
				CVersionConvertUtility.UpdateAbbr(abbr, m_OapVersion)

				'VLAN切替Address3.2用NeashTableの設定
				If CVersionConvertUtility.IsFaxAddress(abbr) Then
					listBefFaxAbbr.Add(System.Convert.ToInt32(abbr.AbbrNo).ToString)
				End If

				If Not isFaxResolution600 AndAlso "Ifax".Equals(abbr.SendConfiguration.AddressInfo.SendMode) Then
					abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
				End If
			Next
			CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, m_OapVersion)
			For Each _group As CGroupAbbr In m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection
				'VLAN切替Address3.2用NeashTableの設定
				If _group.SendGroup = "Fax" Then
					listBefFaxGroupAbbr.Add(System.Convert.ToInt32(_group.GroupAbbrNo).ToString)
				End If
			Next
			For Each programKey As CProgramKey In m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection
				CVersionConvertUtility.UpdateProgramKey(programKey, _
				  listBefFaxAbbr, listBefFaxGroupAbbr, m_OapVersion, _
				  vIsVLAN)

				If Not isFaxResolution600 AndAlso "Ifax".Equals(programKey.SendConfiguration.AddressInfo.SendMode) Then
					programKey.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
				End If
			Next

		End Sub

		Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
			Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
				myBoxDeleteOption = value
			End Set
		End Property

	End Class
End Namespace
