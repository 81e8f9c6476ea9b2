' Restores a saved authentication setup onto a live device through request messages and rebuilds
' the in-memory result. Execute optionally resets user and track counters, snapshots the target's
' DeviceDataB02 and DeviceData, and prepares a copy with authentication and tracking set to
' "None". It then runs WriteDeviceInfo and, on success, assembles the result device.
' WriteDeviceInfo connects, logs in, locks, checks audit-log space and conflicts, and saves an
' encrypted backup. It then makes user boxes public, writes the no-auth settings and then the
' restored ones, re-registers tracks and users, deletes the backup and re-reads the device data.
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Converter
Imports DRADEVIO.bt.psa.v4.Utility.Extension
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box

Namespace SdkLibV41.ComSequence
	''' <summary>
	''' リストア実行管理クラス(Enteliwan4.10.10用)
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthRestoreWriteSequence
		Inherits CSdkSequence
		Implements IComExecutable

		Private m_ResultDevice As CDevice

		''' <summary>
		''' A copy of the target whose AuthType and TrackType are "None". WriteDeviceInfo writes it
		''' before the restored settings, so the device passes through a "None" state between the
		''' old and the new authentication.
		''' </summary>
		Private m_NoAuthDevice As CDevice
		Private m_CryptoKey As String = ""
		''' <summary>
		''' When False, Execute resets each user and track counter to defaults, keeping only AuthNo
		''' and UserType, or TrackID and TrackType.
		''' </summary>
		Private m_CanRestoreAuthCounter As Boolean = False
		''' <summary>
		''' When True, the licence-reference setting is written to the device if it was modified,
		''' and it is copied into the result device.
		''' </summary>
		Private m_CanRestoreReferLicence As Boolean = False
		Private m_ExecuteResult As Boolean = False
		''' <summary>
		''' Owner window for the audit-log error and warning dialogs that WriteDeviceInfo may show.
		''' </summary>
		Private m_Parent As System.Windows.Forms.Form
		''' <summary>
		''' When True, WriteDeviceInfo writes the card authentication device setting after the users
		''' are registered.
		''' </summary>
		Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False


		''' <summary>
		''' Only stores the restore options; the inherited m_targetDevice is the device that Execute
		''' and WriteDeviceInfo read and change.
		''' </summary>
		Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
			MyBase.New(_LogFolder, _DataFolder)
			Me.m_CryptoKey = _CryptoKey
			Me.m_targetDevice = _TargetDevice
			Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
			Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
			Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData
		End Sub

		Public Property Device As CDevice Implements IComExecutable.Device
			Get
				' Holds the copy Execute takes before writing; on success Execute rebuilds its
				' device data from the restored state.
				Return m_ResultDevice
			End Get
			Set(ByVal value As CDevice)
				m_ResultDevice = value
			End Set
		End Property

		Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
			Get
				Return Me.m_DeviceManagementInfo
			End Get
			Set(ByVal value As CDeviceManagementInfo)
				Me.m_DeviceManagementInfo = value
			End Set
		End Property

		Public Sub Execute() Implements IComExecutable.Execute
			' Pumps pending window messages before the long-running sequence starts.
			Application.DoEvents()

			RaiseEvent NextProgress(10)

			If Me.m_targetDevice Is Nothing Then
				m_ExecuteResult = False
			End If

			' Counters are reset in the target's DeviceData before any snapshot is taken, so the
			' no-auth copy, m_AfterDeviceData and the backup all carry the reset values. For each
			' user, SetDefault wipes AuthCounter and the saved AuthNo and UserType are then put
			' back.
			If Me.m_CanRestoreAuthCounter = False Then
				With Me.m_targetDevice.DeviceData.Authentication
					Dim oNewUserCollection As New DataObjectV41.Device.UserAuth.CUserInfoCollection
					For Each oUser As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo In .UserCollection
						Dim sSaveAuthNo As String = oUser.AuthCounter.AuthNo
						Dim sSaveUserType As String = oUser.AuthCounter.UserType
						oUser.AuthCounter.SetDefault()
						oUser.AuthCounter.AuthNo = sSaveAuthNo
						oUser.AuthCounter.UserType = sSaveUserType
						oNewUserCollection.Add(oUser)
					Next
					' An empty user list leaves UserCollection untouched; the track list below
					' follows the same rule.
					If 0 < oNewUserCollection.Count Then
						.UserCollection = oNewUserCollection.Copy()
					End If

					Dim oNewTrackCollection As New DataObjectV41.Device.UserAuth.CTrackInfoCollection
					For Each oTrack As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo In .TrackCollection
						Dim sSaveTrackID As String = oTrack.TrackCounter.TrackID
						Dim saveTrackType As String = oTrack.TrackCounter.TrackType
						oTrack.TrackCounter.SetDefault()
						oTrack.TrackCounter.TrackID = sSaveTrackID
						oTrack.TrackCounter.TrackType = saveTrackType
						oNewTrackCollection.Add(oTrack)
					Next
					If 0 < oNewTrackCollection.Count Then
						.TrackCollection = oNewTrackCollection.Copy()
					End If
				End With
			End If

			' 共通用
			m_ResultDevice = m_targetDevice.Copy()
			' Reset so that the Finally block in WriteDeviceInfo can tell success from failure by
			' the error code alone.
			Me.m_LastError = ESDKLIBERROR.NO_ERROR
			m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
			' m_BeforeDeviceData is the DeviceDataB02 view used for the authentication conflict
			' check and for DeviceDataB01. m_AfterDeviceData is the data to restore, copied back
			' into DeviceData before the backup and before the writes.
			m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()

			' 認証なし用
			Me.m_NoAuthDevice = Me.m_targetDevice.Copy

			' Only the authentication and tracking types change in this copy, so its first write
			' sets both to "None" while the rest matches the target.
			With Me.m_NoAuthDevice.DeviceData.Authentication.AuthSetting
				.AuthMode.AuthType = "None"
				.TrackMode.TrackType = "None"
			End With

			Me.m_ExecuteResult = WriteDeviceInfo()
            ' Raised after WriteDeviceInfo returns, whether it succeeded or not.
            RaiseEvent NextProgress(100)
			' On success the result starts from the pre-restore snapshot, which is kept in
			' DeviceDataB01. It then takes authentication, boxes, addresses and admin settings
			' from the target's DeviceDataB02 as WriteDeviceInfo left it.
			If Me.m_ExecuteResult Then
                With Me.m_ResultDevice
                    .DeviceDataB01 = Me.m_BeforeDeviceData.Copy
                    .DeviceData = Me.m_BeforeDeviceData.Copy
                    .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                    .DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    .DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                    .DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy

                    If Me.m_CanRestoreReferLicence = True Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If

                    .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy

                    ' The result's DeviceDataB02 ends up equal to the DeviceData assembled above.
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If
            ' TakEnd is raised on both the success and the failure path.
            RaiseEvent TakEnd()
		End Sub

		Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
			Get
				Return Me.m_ExecuteResult
			End Get
		End Property

		Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
			Get
				Return Me.m_LastError
			End Get
			Set(ByVal Value As ESDKLIBERROR)
				Me.m_LastError = Value
			End Set
		End Property

		Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
			Get
				' The fault code is kept as text, so CInt converts it; a non-numeric code throws
				' InvalidCastException.
				Return CInt(Me.m_Fault.faultcode)
			End Get
			Set(ByVal Value As Integer)
				Me.m_Fault.faultcode = CStr(Value)
			End Set
		End Property

		Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
			Get
				Return Me.m_LastErrorApi
			End Get
			Set(ByVal Value As String)
				Me.m_LastErrorApi = Value
			End Set
		End Property

		Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
			Get
				' Returns an empty string rather than Nothing when no logger has been created.
				If myLogger Is Nothing Then
					Return ""
				End If
				Return myLogger.FileName()
			End Get
		End Property

		Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress

		Public Property Parent As Windows.Forms.Form Implements IComExecutable.Parent
			Get
				Return m_Parent
			End Get
			Set(ByVal value As Windows.Forms.Form)
				m_Parent = value
			End Set
		End Property

		Public Event PauseProgress(ByVal pause As Boolean) Implements IComExecutable.PauseProgress

		Public Event TakEnd() Implements IComExecutable.TakEnd

		Public Function WriteDeviceInfo() As Boolean
			' Stays empty until the backup path is built. The Finally block uses a non-empty name
			' to record the backup for a later restore.
			Dim sCryptoFileName As String = ""

			Dim oResult As Boolean = False

			' Cleared so that LastError alone decides which error path and which footer the
			' Finally block takes.
			Me.LastError = ESDKLIBERROR.NO_ERROR

			Dim eStatus As EAuditLogStatus

			RaiseEvent NextProgress(20)

			Me.myLogger.LogHeader(DRADEVIO.bt.psa.v4.SdkLibV41.Logger.CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
      ' Connects with the management info held in m_DeviceManagementInfo, which is set through the
      ' DeviceManagementInfo property.
      If Not Connect(Me.m_DeviceManagementInfo) Then
				Me.LastError = ESDKLIBERROR.CONNECT
				Return False
			End If

			RaiseEvent NextProgress(30)
			If Not Login() Then
				Me.LastError = ESDKLIBERROR.LOGIN
				Return False
			ElseIf Me.AFTER_LOGIN_WAIT <> 0 Then
				' After a successful login, waits AFTER_LOGIN_WAIT milliseconds when that value is
				' non-zero.
				Thread.Sleep(Me.AFTER_LOGIN_WAIT)
			End If
			Try
				If Not GetDeviceInfo_SupportFunction() Then
					Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				' Once inside this Try, every return passes through Finally, which releases the
				' lock, logs out and closes the log. Failures in connect or login return before the
				' Try and skip all of that.
				If Not EnterDeviceLock() Then
					Me.LastError = ESDKLIBERROR.DEVICE_LOCK
					Return False
				End If

				' A failed audit-log status read is reported as GET_SUPPORTFUNCTION.
				If Not GetAuditLogStatus(eStatus) Then
					Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				' A full audit log always cancels. A nearly full log asks the user and cancels on
				' No. PauseProgress brackets each dialog so that progress can stop while it is
				' open.
				If eStatus = EAuditLogStatus.Full Then
					Dim omb As CMessageBox = New CMessageBox
					RaiseEvent PauseProgress(True)
					omb.ShowError(m_Parent, "ERROR_LOG_FULL")
					RaiseEvent PauseProgress(False)
					Me.LastError = ESDKLIBERROR.USER_CANCEL
					Return False
				ElseIf eStatus = EAuditLogStatus.NearFull Then
					Dim omb As CMessageBox = New CMessageBox
					RaiseEvent PauseProgress(True)
					Dim oDialogResult As DialogResult = omb.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
					If oDialogResult = Windows.Forms.DialogResult.No Then
						RaiseEvent PauseProgress(False)
						Me.LastError = ESDKLIBERROR.USER_CANCEL
						Return False
					End If
					RaiseEvent PauseProgress(False)
				End If
				RaiseEvent NextProgress(40)

        ' Reads admin and authentication data from the device; the conflict checks that follow
        ' compare DeviceDataB02 after these reads.
        oResult = GetAdminDataCommon()
        If oResult = False Then
          Return False
        End If

        oResult = GetAuthData()

        If oResult = False Then
          Return False
        End If

        ' 設定しようとしている認証モードが壊れていないかをチェック
        If Not Me.m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
          ' Authentication in DeviceDataB02 must equal the snapshot Execute took. Any difference
          ' stops here, and the Finally block logs ConflictData instead of fetching an OpenAPI
          ' error.
          LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
          Return False
        End If

        ' 設定しようとしているセキュリティモードが壊れていないかをチェック
        With Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
          ' Security level and password agreement must both match between DeviceDataB02 and
          ' DeviceData; if either differs, the restore stops with CONFLICT_SECURITY_MODE.
          If Not .SecurityLevel.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
            Not .PasswordAgreement.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
            LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
            Return False
          End If
        End With

        ' 設定しようとしている地域が変更になっていないかをチェック
        If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
          ' The market area must match between DeviceDataB02 and DeviceData in the same way.
          LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
          Return False
        End If

				RaiseEvent NextProgress(50)

        ' 認証操作前にDeviceDataを退避
        m_targetDevice.DeviceData = m_AfterDeviceData.Copy

				RaiseEvent NextProgress(60)

        Dim bIsWriteUserInfo As Boolean = True
        If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
          bIsWriteUserInfo = False
        End If

        ' システム情報を別backupへ保存
        sCryptoFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AuthRestoreWizard)
        ' The backup path is the data folder plus a CBackupConst name built from the host address
        ' with ":" turned into "_", since Windows file names cannot hold colons; for example,
        ' "fe80::1" becomes "fe80__1". The container is encrypted with m_CryptoKey, and a failed
        ' save stops before anything is written.
        Dim oBackupData As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.AuthRestoreWizard)
				oResult = CBackupDataFactory.SaveWithCryptoTo(oBackupData, sCryptoFileName, Me.m_CryptoKey)

        If oResult = False Then
          LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
          Return False
        End If

        ' システム情報を書き込む前にDeviceDataをリストア
        m_targetDevice.DeviceData = m_AfterDeviceData.Copy

        ' すべてのMyBoxをパブリックに変更する
        oResult = ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
        ' ChangeBoxTypeToPublic returns False only for a refused box without CanContinueBoxChange,
        ' or on an exception; then the restore stops with CHANGE_BOX_OWNER.
        If oResult = False Then
          LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
          Return False
        End If

        '99系対応
        'Securityレベルがhigh, password agreement:onのとき，利用者認証をoffにする必要がある
        CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, Me.m_targetDevice.DeviceData.Authentication.AuthSetting)

        '一旦認証解除
        oResult = WriteAuthentication(Me.m_NoAuthDevice)
        ' The no-auth copy must be written successfully before DeviceDataB02 is replaced by
        ' DeviceData and the restored settings are written.
        If oResult = False Then
          LastError = ESDKLIBERROR.SET_AUTHSETTING
          Return False
        End If

        ' 新しい認証設定を書き込む
        Me.m_targetDevice.DeviceDataB02 = Me.m_targetDevice.DeviceData.Copy()
        ' Runs only after the "None" write succeeded, so the device moves from its old settings
        ' through "None" to the restored ones.
        oResult = WriteAuthentication(Me.m_targetDevice)
        If oResult = False Then
          LastError = ESDKLIBERROR.SET_AUTHSETTING
          Return False
        End If

        ' Existing tracks are deleted only when track management is on in the restored settings;
        ' the same test later decides whether tracks are registered again.
        If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
          ' トラック一覧削除
          oResult = DeleteTrackAll()
          If oResult = False Then
            LastError = ESDKLIBERROR.DELETE_TRACK
            Return False
          End If

        End If

        ' Existing users are deleted only when user authentication is on in the restored settings;
        ' the same test gates user registration further down.
        If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
          ' ユーザー一覧削除
          oResult = DeleteUserAll()
          If oResult = False Then
            LastError = ESDKLIBERROR.DELETE_USER
            Return False
          End If
        End If

        Dim userDataList As New Hashtable

				If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
            ' トラック＆パーソナルボックス設定
            oResult = RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
            If oResult = False Then
              LastError = ESDKLIBERROR.SET_TRACK
              Return False
            End If

            RaiseEvent NextProgress(70)

            ' Track counters are set after the tracks are registered; with the counter option off,
            ' these are the defaults Execute put in.
            oResult = SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
            If oResult = False Then
              LastError = ESDKLIBERROR.SET_TRACK_COUNTER
              Return False
            End If

				End If

        If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
          ' Before registration, user card and biometric data that no longer fits the device's
          ' authentication types is cleared from DeviceData.
          Me.UserEditForRestore(Me.m_targetDevice)

          RaiseEvent NextProgress(80)

            ' ユーザー登録＆パーソナルボックス設定
            oResult = RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
            If oResult = False Then
              LastError = ESDKLIBERROR.SET_USERAUTH
              Return False
            End If

            oResult = SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
            If oResult = False Then
              LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
              Return False
            End If

          'FWカード認証デバイスの認証方式が「なし」に変わる場合、FW側の仕様により印刷保留が「オフ」になるので、事前にSDKLib側で「オフ」にしておく
          If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = True) AndAlso _
                (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False) AndAlso _
                (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = False) AndAlso _
                (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True) Then
            Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
          End If
          ' The card authentication device setting is written only when the caller allowed it.
          If Me.m_CanRestoreAuthDevice = True Then
            'カード認証デバイス登録
            oResult = WriteDevicePermanentSetting_AuthDevice()
            If oResult = False Then
              LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
              Return False
            End If
          End If

          ' User authentication data is written only when DeviceDataB02 has a device
          ' authentication method other than "None".
          If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = False Then
            oResult = WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
            If oResult = False Then
              LastError = ESDKLIBERROR.SET_USERAUTH_DATA
              Return False
            End If
          End If


        End If

        ' リンク管理ライセンスFuture
        If Me.m_CanRestoreReferLicence AndAlso Me.isModifiedReferLicenceSetting Then
					' LICENSE SUPPORTチェック(ライセンス管理設定)
          Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
					' Needs both the caller's flag and a modified setting. DeviceDataB02 first
					' takes DeviceData's licence-reference setting.
					oResult = WriteDevicePermanentSetting_ReferLicence()
					If oResult = False Then
						LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
						Return False
					End If
				End If

				' 初期登録用ユーザ認証設定
				If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsPublicUser = True Then

          ' When the restored authentication mode has a public user, CAuthDataUtility builds that
          ' user from the target device; a failed write is reported as SET_AUTHSETTING.
          Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)

          oResult = WritePublicUser(oUserInfo)
          If oResult = False Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
          End If
        End If

        ' The operation level is written after all authentication writes; a failure here is
        ' reported as GET_OPTION.
        oResult = WriteOperationLevelSetting()
        If oResult = False Then
          LastError = ESDKLIBERROR.GET_OPTION
          Return False
        End If

				RaiseEvent NextProgress(90)

        ' backupファイル削除
        System.IO.File.Delete(sCryptoFileName)

				' The encrypted backup is deleted only here, after every write succeeded; on any
				' earlier failure it stays and the Finally block records its name. The reads below
				' refresh authentication, boxes, and addresses and admin data when those functions
				' are loaded.
				oResult = GetAuthData()
				If oResult = False Then
					Return False
				End If

        If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAdress) Then
          oResult = GetAddressData()
          If oResult = False Then
            Return False
          End If
        End If

        If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAdminInfo) Then
          oResult = GetAdminData()
          If oResult = False Then
            Return False
          End If
        End If

				RaiseEvent NextProgress(98)
        ' The user box configuration's MaxNumberOfBox is converted to Int32 for GetBoxData; a
        ' non-numeric value throws, and the Catch leaves the result False.
        oResult = GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))
				If oResult = False Then
					Return False
				End If

        Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy

        ' Box names in the abbreviated and program-key address entries are refreshed from the
        ' newly read user boxes before the address book is copied into the result device.
        If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAdress) Then
          CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
          CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
          Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
        End If

        ' Exit Function inside the Try still runs the Finally block, with LastError still
        ' NO_ERROR, so the success footer is written.
        WriteDeviceInfo = True
        Exit Function

      Catch ex As Exception
        '例外発生時
      Finally
        Try
          ' On failure, if the backup path was built, SuperRestoreInfo is enabled with the file's
          ' name without its folder. Conflict errors log ConflictData; every other error fetches
          ' the last OpenAPI error.
          If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
            ' エラー時
            If sCryptoFileName.Equals("") = False Then
              m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
              Dim oFi As New System.IO.FileInfo(sCryptoFileName)
              m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFi.Name
            End If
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
                GetLastOpenApiError()
            End Select
          End If

          ' Cleanup runs in a fixed order on every exit from the Try: unlock, optional wait,
          ' status read, logout, optional wait, then footer and close. The inner Catch stops a
          ' cleanup exception from escaping.
          Me.ExitDeviceLock()

          ' 操作レベル設定を変更すると，
          ' デバイス状態をログアウトできないので，
          ' 変更直後にログアウトを行わないこと．
          If Me.AFTER_LOGIN_WAIT <> 0 Then
            Thread.Sleep(Me.AFTER_LOGIN_WAIT)
          End If
          Me.GetDeviceStatus()
          Me.Logout()
          If Me.AFTER_LOGIN_WAIT <> 0 Then
            Thread.Sleep(Me.AFTER_LOGIN_WAIT)
          End If

          ' The footer follows LastError, not the value the function returns.
          If Me.LastError = ESDKLIBERROR.NO_ERROR Then
            Me.myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV41.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
          Else
            Me.myLogger.LogFooter(DRADEVIO.bt.psa.v4.SdkLibV41.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
          End If
          Me.myLogger.Close()

        Catch ex As Exception
          '例外発生時
        End Try
      End Try

    End Function

    ''' <summary>
    ''' Sends one AppReqChangeUserBoxOwner request per Group or Private box, making Public the new
    ''' owner; other box attributes are skipped. A Private box gets TrackID "1", and a Group box
    ''' keeps its own TrackID. Each body carries the session's auth key and lock key, which
    ''' WriteDeviceInfo has obtained by calling this after login and locking.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
      Dim nIndex As Integer = 0
      Dim nTo As Integer = 1000

      ' Starts True, so an empty list and all acknowledged changes both return True.
      ChangeBoxTypeToPublic = True

      Try
        Dim oSendBody As String
        Dim oReceiveBody As String
        Dim sTrackID As String

        Dim nCount As Integer

        For nCount = 0 To oUserBoxList.Count - 1
          Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(nCount)
          If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
            If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
              sTrackID = "1"
            Else
              sTrackID = oBoxInfo.TrackID
            End If
            oSendBody = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, sTrackID, oBoxInfo.BoxID)
            myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", oSendBody)
            oReceiveBody = Me.m_Req.Request("AppReqChangeUserBoxOwner", nIndex, nTo, oSendBody)
            myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", oReceiveBody)
            ' The raw reply is kept in m_Response.
            Me.m_Response = oReceiveBody

            ' A reply that is not an ACK stores its fault in m_Fault, which LastSdkErrorInfo
            ' exposes. With CanContinueBoxChange on, the loop moves to the next box and the method
            ' can still return True.
            If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(oReceiveBody, Me.m_MessageNamespace) Then
              Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(oReceiveBody, Me.m_MessageNamespace)
              log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
              If Me.CanContinueBoxChange Then
                Continue For
              Else
                Return False
              End If
            End If

            log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
          End If
        Next
      Catch ex As Exception
        ' Any exception, including one from a Nothing list, ends the loop and returns False.
        ChangeBoxTypeToPublic = False
        log("ChangeBoxTypeToPublic", False, "Exception", "Public")
      End Try
    End Function

		Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As Device.UserAuth.CUserInfo, ByVal _CurrentDevice As DataObjectV41.Device.CDeviceData) As Boolean

    End Function

    ''' <summary>
    ''' Card type checks run only when the current device's loading options turn card authentication
    ''' or loadable devices on; otherwise the function returns True at once. Inside, _Device's card
    ''' type is matched by name against the current device's EnableCardType through
    ''' CVersionConvertUtility.IsCardEnabled, and an exception yields True.
    ''' </summary>
    Private Function IsConflictCardAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
      IsConflictCardAuth = True

      Try
        '「カード認証デバイス」をロードオプションの対象にしない場合
        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then

          ' カード認証デバイスのカードタイプが有効なら一致するか比較チェック
          If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
            IsConflictCardAuth = True
          Else
            Dim sCardType As String = _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Select Case sCardType
              Case "FcfCampus"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "FcfCampus") = False Then
                  IsConflictCardAuth = True
                End If
              Case "FcfGeneral"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "FcfGeneral") = False Then
                  IsConflictCardAuth = True
                End If

              Case "Felica"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Felica") = False Then
                  IsConflictCardAuth = True
                End If

              Case "Hid"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Hid") = False Then
                  IsConflictCardAuth = True
                End If

              Case "LegicPid"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "LegicPid") = False Then
                  IsConflictCardAuth = True
                End If

              Case "Mifare"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Mifare") = False Then
                  IsConflictCardAuth = True
                End If

              Case "MifarePid"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "MifarePid") = False Then
                  IsConflictCardAuth = True
                End If

              Case "Ssfc"
                If DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Ssfc") = False Then
                  IsConflictCardAuth = True
                End If

              Case Else
                IsConflictCardAuth = True
            End Select

          End If
        Else
          Return True
        End If
      Catch ex As Exception
        IsConflictCardAuth = True
      End Try
    End Function

    ''' <summary>
    ''' Compares the current device's BiometricAuthDeviceType with _Device's biometric device type,
    ''' ignoring case, when biometric authentication is on in the loading options. When it is off
    ''' the result is True at once, and an exception also yields True.
    ''' </summary>
    Private Function IsConflictBioAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
      IsConflictBioAuth = True
      Try
        ' 生体認証デバイス設定が「オン」の場合
        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then

          ' 生体認証デバイスの種類が有効なら一致するか比較チェック
          If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
            IsConflictBioAuth = True
          Else
            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals( _
            _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
              IsConflictBioAuth = True
            End If
          End If
        Else
          Return True
        End If
      Catch ex As Exception
        IsConflictBioAuth = True
      End Try
    End Function

    ''' <summary>
    ''' Returns True only when the user's UserAuthData.AuthDataType is the same kind as the device
    ''' type passed in, for example FELICA with FELICA; NONE and any type not listed return False.
    ''' </summary>
    Private Function UserEditForCardType(ByRef _User As DataObjectV41.Device.UserAuth.CUserInfo, ByVal deviceAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
      Select Case deviceAuthType
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.BIOMETRIC Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FELICA
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FELICA Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HID Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
            Return True
          End If
        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
          If _User.UserAuthData.AuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
            Return True
          End If
        Case Else
      End Select
      Return False
    End Function

    ''' <summary>
    ''' ユーザー種別変更スペ
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UserEditForRestore(ByRef _Device As CDevice) As Boolean
      ' Walks every user in DeviceData and clears card and biometric data that does not fit the
      ' types from GetAuthDataType and GetAuthDataType2. Users are changed in place, and the
      ' result is True even when an exception ends the loop.
      UserEditForRestore = True
      Try
        Dim eSystemAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        Dim eSystemAuthType2 As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

        For Each _User As Device.UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection
          ' ユーザ認証データがある場合
          If _User.UserAuthData.AuthData IsNot Nothing AndAlso _User.UserAuthData.AuthData.Length > 0 Then
            ' Both system authentication types are read again for each user that has
            ' authentication data.
            eSystemAuthType = GetAuthDataType()
            eSystemAuthType2 = GetAuthDataType2()

            Dim eAfterAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

            ' ユーザー認証種別を取得して比較
            Select Case eSystemAuthType
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
                ' With a biometric primary type, the user's data is cleared only when the
                ' biometric device type differs between DeviceData and DeviceDataB02.
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              ' When there is no primary type, the user is left unchanged.
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE
              Case Else
                ' カードタイプが変わる場合
                If UserEditForCardType(_User, eSystemAuthType) = True Then
                  eAfterAuthType = eSystemAuthType
                ElseIf eSystemAuthType2 = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC OrElse eSystemAuthType2 = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE Then
                  If UserEditForCardType(_User, eSystemAuthType2) = True Then
                    eAfterAuthType = eSystemAuthType2
                  End If
                End If
            End Select

            ' ユーザー種別変更するか判定
            Select Case eAfterAuthType
              ' Only a card type chosen above leads to clearing; BIOMETRIC and NONE leave the user
              ' as is. Example: primary FELICA, AuthDataType FELICA and CardType "Mifare" clears
              ' CardAuthData, BiometricAuthData and AuthData, while CardType "Felica" keeps them.
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FELICA
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "Felica" Then
                Else
                  ' 一致しない場合、カード項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "Mifare" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "Hid" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "FcfGeneral" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "FcfCampus" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "Ssfc" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "LegicPid" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                ' カード型が一致するか
                If _User.UserAuthData.CardType = "MifarePid" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                If _User.UserAuthData.CardType = "HidIClass" Then
                Else
                  ' 一致しない場合、カード認証項目をクリアする
                  ' (存在しない場合でもとりあえずクリアしておく)
                  _User.AuthUserSetting.CardAuthData = Nothing
                  _User.AuthUserSetting.BiometricAuthData = Nothing
                  _User.UserAuthData.AuthData = ""
                End If
              Case Else
            End Select
          Else
            ' Users with no authentication data still lose any card and biometric settings, while
            ' AuthData is left as it is.
            _User.AuthUserSetting.CardAuthData = Nothing
            _User.AuthUserSetting.BiometricAuthData = Nothing
          End If
        Next
      Catch ex As Exception
        UserEditForRestore = True
      End Try
    End Function
  End Class
End Namespace
