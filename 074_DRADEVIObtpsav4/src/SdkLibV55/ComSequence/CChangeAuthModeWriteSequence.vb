' Changes a device's authentication mode through its XML request API and hands the caller a
' pass/fail result, an error code and an updated copy of the device. Execute takes snapshots of
' the device's current data (DeviceDataB02) and its edited data (DeviceData), then calls
' WriteDeviceInfo. WriteDeviceInfo connects, logs in, locks the device and checks the audit log
' and for conflicts. It then saves an encrypted recovery file, deletes and rewrites tracks, users
' and box owners, and finally reads the device back. Its Finally block records recovery info on
' error, unlocks, logs out and closes the logger. Parent, DeviceManagementInfo and BoxDeleteOption
' are read during the run, so they need to be set before Execute.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV55.ComSequence

    ''' <summary>
    ''' 認証モード変更書き込みシーケンス
    ''' </summary>
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Signature that lets ParentEnable be passed to Control.Invoke, so the parent form is
        ''' enabled or disabled on the thread that owns it.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Copy of the target device that the Device property returns after Execute; it is filled
        ''' only when Execute runs with a non-null target.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the recovery backup is written before any device
        ''' change.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Result of the last WriteDeviceInfo call made by Execute, exposed through ExecuteResult;
        ''' it stays False when the target device is Nothing.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Stores the crypto key and the target device; the log and data folders go to the base
        ''' class, and the data folder later holds the recovery backup file.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' 処理実行
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Pumps the Windows message queue so the UI can repaint before the blocking device
            ' work starts.
            Call System.Windows.Forms.Application.DoEvents()
            ' Progress is reported before the null check, so a caller sees 10 even when the run
            ' ends at once with TakEnd and a False result.
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            '返却用にコピー
            m_ResultDevice = m_targetDevice.Copy

            ' Clears the error field directly; WriteDeviceInfo clears it again through the
            ' LastError property before its first step.
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            'データコピー
            '書き込み前データ（B01で取得してきた情報などを退避）
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            '書き込み後データ（画面上で秘文字などが変わっているはず）
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            '機器書き込み
            Me.m_ExecuteResult = WriteDeviceInfo()

            '次へイベントを呼び出す
            RaiseEvent NextProgress(100)

            ' On failure m_ResultDevice keeps the plain copy taken before the write, so the caller
            ' gets the device as it was passed in.
            If m_ExecuteResult Then

                '成功なのでBackup情報を整理
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy

                'ResultDeviceに反映されるのはDeviceDataとDeviceDataB02のAuthentication,DeviceBox
                'Backupされるのは、B02のデータ
                '書き込み前データに現在の管理者モード設定NetworkSettingを反映（秘文字のままの対応）
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                ' Authentication, DeviceBox, Address and DeviceAdminSetting are replaced with the
                ' DeviceDataB02 sections as they stand after WriteDeviceInfo has read the device
                ' back; every other section keeps the pre-write snapshot.
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                ' AdminDeviceInfo is taken from the target device, not from the snapshot.
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                '書き込み対象データを今回のBackup情報に移す
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

            End If

            '次へイベントを呼び出す
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>処理実行</summary>
        Public Function WriteDeviceInfo() As Boolean
            ' Starts empty so the Finally can tell whether the run got as far as naming a recovery
            ' file; only then is super-restore info recorded.
            Dim strBackupFileName As String = ""

            ' Each failure branch below sets its own code before returning, and the Finally and
            ' the footer logging depend on this value staying NO_ERROR on success.
            LastError = ESDKLIBERROR.NO_ERROR
            Dim _bool As Boolean
            Dim bResult As Boolean

            ' Progress runs 20, 30, 40, 50, 60, 70, 80, 90 and 98 through the steps below; Execute
            ' adds 100 when this function returns.
            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))
            ' Connect uses m_DeviceManagementInfo, so the DeviceManagementInfo property has to be
            ' set before Execute runs.
            If Connect(m_DeviceManagementInfo) = False Then
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            If Login() = False Then
                Me.LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' AFTER_LOGIN_WAIT is passed to Thread.Sleep, so it is a delay in milliseconds; zero
            ' skips the pause.
            If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

            If Not GetDeviceInfo_SupportFunction() Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            ' Any exception inside this Try is swallowed by the Catch. After Finally runs,
            ' the function returns the Boolean default False. LastError keeps whatever value it
            ' had, unless the recovery backup is saved and no error was set, in which case the
            ' Catch sets SET_AUTHSETTING. Returns before this Try (connect, login, support
            ' check) skip the Finally; connect and login failures neither log out nor close the
            ' logger, and none of them release the lock.
            Try
                ' Because this is inside the Try, the Finally calls ExitDeviceLock even when
                ' taking the lock fails here.
                If (EnterDeviceLock() = False) Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                '監査ログ取得
                Dim auditLogStatus As EAuditLogStatus
                ' A failed audit-log query is reported with the same code as a failed
                ' support-function check.
                If Not GetAuditLogStatus(auditLogStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full audit log stops the run: progress is paused and the parent form is
                ' disabled while the error dialog is shown, and the result is recorded as a user
                ' cancel.
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim msg As New CMessageBox
                    Me.progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    Me.progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                ' A nearly full log asks the user; No cancels the run, and Yes goes on after the
                ' form is enabled again.
                If auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim msg As New CMessageBox
                    Me.progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        Me.progressResume()
                    End If
                End If

                RaiseEvent NextProgress(40)

                ' This return and the next one set no error code here, so the Finally treats them
                ' as errors only if the called method set LastError.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                If Not GetAuthData() Then
                    Return False
                End If

                ' Compares the authentication data just read from the device with the snapshot
                ' Execute took before the write; a difference means the device changed since the
                ' edit began, and nothing has been written yet.
                If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
                    '事前チェックしてた内容と異なったため、書換→書正
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The security setting and the market area must be equal on the device and in the
                ' edited data; any difference stops the run before the backup is taken.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    '事前チェックしてた内容と異なったため、書換→書正
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                '仕向け情報が書き込み時に現在の設定と異なっていないかをチェック
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                    '書込み時に仕向け情報が異なっていた場合は処理中断
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                RaiseEvent NextProgress(50)

                'エラー時のデータ復旧(Suprestore対応)のため、先にバックアップを行う
                '復旧用バックアップ
                strBackupFileName = Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar & _
                                                CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), _
                                                                               BackupV55.CBackupConst.EFunctionType.SYSTEM)

                ' The backup is built from the device before any device write below, so the
                ' Finally can point super-restore at this file if a later step fails.
                Dim _backupdata As CCommonBackupContainer = BackupV55.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, BackupV55.CBackupConst.EFunctionType.SYSTEM)
                _bool = BackupV55.CBackupDataFactory.SaveWithCryptoTo(_backupdata, strBackupFileName, m_CryptoKey)
                If Not _bool Then
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' Callされる側（シーケンス）でybをコピーしたほうが望ましい?
                ' 書き込み処理中に対象デバイスが失われる可能性を考慮してCopy
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)

                ' _bool is the shared result of each write step; each step assigns it and is
                ' checked on the next line.
                _bool = True '正常処理済みチェック。一つでも失敗していれば失敗とする。
                '外部サーバー認証に変わった時は、変更前と同じユーザー、ボックス情報を維持するので、ユーザー変更処理は行わない
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    _bool = False
                End If

                'セキュリティ強度高時の強制データ変更
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, _
                                                                          m_targetDevice.DeviceData.Authentication.AuthSetting)

                'fromアドレス設定のデータ変更
                CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, _
                                                                         m_targetDevice.DeviceDataB02.Authentication.AuthSetting, _
                                                                         m_targetDevice.DeviceData.Authentication.AuthSetting)

                'トラック情報削除
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                        If Me.myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then
                            _bool = Me.DeleteTrackAll(True) 'ユーザー情報の削除を含める
                        Else
                            _bool = Me.DeleteTrackAll(False) 'ユーザー情報の削除を含めない
                        End If
                    Else
                        _bool = Me.DeleteTrackAll(False) 'ユーザー情報の削除を含めない
                    End If


                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If
                'ユーザー情報削除
                If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                        If Me.myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then
                            _bool = Me.DeleteUserAll(True) 'ユーザー情報の削除を含める
                        Else
                            _bool = Me.DeleteUserAll(False) 'ユーザー情報の削除を含めない
                        End If
                    Else
                        _bool = Me.DeleteUserAll(False) 'ユーザー情報の削除を含めない
                    End If

                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If

                End If
                '認証設定の書き込み
                _bool = Me.WriteAuthentication()
                If Not _bool Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                'トラック情報削除
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    _bool = Me.DeleteTrackAll(False) 'ユーザー情報の削除を含めない
                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                'ユーザー情報削除
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    _bool = Me.DeleteUserAll(False) 'ユーザー情報の削除を含めない
                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Maps each old track ID to its new ID; it is filled only when track management is
                ' on both before and after, and stays empty otherwise.
                Dim _TrackConvertHashTable As Hashtable = New Hashtable()
                ' Tracks are re-registered only when track management was on and stays on; when it
                ' is newly turned on, the deletes above leave the device with no tracks.
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
                   isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'トラックID連番チェック、訂正
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, _
                                    _TrackConvertHashTable)

                    ' Runs after renumbering, so the converted names and passwords go out with the
                    ' new IDs in the same registration call.
                    convertTrackData(m_targetDevice)

                    'トラックの書き込み
                    _bool = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    'トラックカウンターの書き込み
                    _bool = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If
                '認証ユーザーの書き込み
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso _
                   isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    ' With track management still on, user links follow the renumbered track IDs;
                    ' otherwise every user's track link is cleared.
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                      _TrackConvertHashTable)
                    Else
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                      _TrackConvertHashTable)
                    End If

                    '認証ユーザー認証番号updata
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                    m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)
                    RaiseEvent NextProgress(80)

                    '認証ユーザー設定書込み
                    _bool = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                  m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    'ユーザーカウンタ書込み
                    _bool = Me.SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' The authentication method is read from the device's current settings;
                    ' "CardAuth" writes the edited users, "BiometricAuth" writes a merged list,
                    ' and any other value writes no user auth data.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        '認証ユーザーデータ書き込み
                        _bool = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                        If Not _bool Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then

                        '生態情報登録処理追加
                        Dim oRegistUserList As CUserInfoCollection '変換後リスト
                        ' The biometric list written to the device is built from both the
                        ' converted users of the target device and the users read from the device.
                        oRegistUserList = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                        Dim oUserList As CUserInfoCollection = Nothing
                        oUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
                        _bool = WriteUserAuthData(oUserList, False)
                        If Not _bool Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If

                    'ボックスオーナー属性をグループからPrivateに変更
                    _bool = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    If _bool = False Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                    'Publicかどうか調べて、そうだったらPublicユーザーを書き込む
                    '書き込み後のSimpleTrackMode
                    _bool = WritePublicUser()
                    If Not _bool Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                End If

                ' Runs whatever the user-auth state: when the new settings use any simple track
                ' mode, group boxes get a track owner again.
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then
                    'ボックスオーナー属性をprivateからグループに戻す

                    _bool = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    If _bool = False Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                End If

                ' A failure to write the operation level is reported with GET_OPTION.
                _bool = WriteOperationLevelSetting()
                If Not _bool Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)

                '復旧ファイル削除
                System.IO.File.Delete(strBackupFileName)

                ' Reads authentication data back after the write; Execute and the result device
                ' both use the values this refreshes.
                bResult = GetAuthData()
                If Not bResult Then
                    Return False
                End If

                ' Address and admin data are read back only when those functions are enabled in
                ' the management info.
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                    bResult = GetAddressData()
                    If Not bResult Then
                        Return False
                    End If
                End If

                If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADMIN) Then
                    bResult = GetAdminData()
                    If Not bResult Then
                        Return False
                    End If
                End If
                ' The box read is limited by the user box maximum that the device reported before
                ' the write.
                RaiseEvent NextProgress(98)
                ' MaxNumberOfBox must convert to Int32. A conversion exception ends in the
                ' Catch, and the function returns False.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                '書込み後に最新のアドレス帳情報を取得
                If (m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS)) Then
                    ' ★713#4747★
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                Return True

            Catch ex As Exception
                If Me.LastError = ESDKLIBERROR.NO_ERROR AndAlso System.IO.File.Exists(strBackupFileName) Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                ' The cleanup has its own Try so that an exception in unlocking, logging out or
                ' logging is discarded and does not change the function's result.
                Try
                    'Superrestore
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        If Not strBackupFileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim oFileInfo As New System.IO.FileInfo(strBackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFileInfo.Name
                        End If

                        ' Conflict errors are logged as conflicting data; every other error code
                        ' asks for the last API error.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                ' 認証デバイス競合エラー
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()

                        End Select

                    End If

                    '最後の処理
                    ExitDeviceLock()

                    ' The same optional delay comes after unlocking and again after logout, before
                    ' the footer is written.
                    If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                    'Get Device State
                    GetDeviceStatus()

                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    ' The footer depends only on LastError, not on the value the function returns.
                    If (LastError = ESDKLIBERROR.NO_ERROR) Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As Exception
                End Try
            End Try

        End Function

        ''' <summary>
        ''' トラック情報の形式変換
        ''' simple→group等
        ''' </summary>
        Private Sub convertTrackData(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice)

            Dim _needConvert As Boolean = False

            Dim _oldMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim _newMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            If _oldMode = CAuthSetting.ETrackModeSimple.Account AndAlso _
                _newMode = CAuthSetting.ETrackModeSimple.PASSWORD Then
                _needConvert = True
            ElseIf _oldMode = CAuthSetting.ETrackModeSimple.PASSWORD AndAlso _
                _newMode = CAuthSetting.ETrackModeSimple.Account Then
                _needConvert = True
            End If

            If Not _needConvert Then
                Exit Sub
            End If

            Dim _tracklist As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim i As Integer
            For i = 0 To _tracklist.Count - 1

                If _newMode = CAuthSetting.ETrackModeSimple.Account Then
                    _tracklist.Item(i).TrackSetting.TrackName = _tracklist.Item(i).TrackSetting.TrackPassword
                    _tracklist.Item(i).TrackSetting.TrackInfo = ""
                Else
                    _tracklist.Item(i).TrackSetting.TrackPassword = _tracklist.Item(i).TrackSetting.TrackName
                    _tracklist.Item(i).TrackSetting.TrackInfo = _tracklist.Item(i).TrackSetting.TrackName
                End If

            Next

        End Sub

        ''' <summary>
        ''' ボックスオーナー属性をprivate or publicに変更
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

            Dim Index As Integer = 0
            Dim timeout As Integer = 1000
            Dim bResult As Boolean = True
            Dim iServerIndex As Int16
            Dim KeyList As Hashtable = New Hashtable

            Try

                ' Maps server name to server index for entered servers only; when two servers
                ' share a name, the later index wins, and an index outside the Int16 range raises
                ' and gives False.
                If Not oAuthenticationServerInfoList Is Nothing Then
                    For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthenticationServerInfo.IsEntry Then
                            KeyList(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                        End If
                    Next
                End If

                Dim _boxinfo As CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1
                    _boxinfo = oUserBoxList(i)

                    If _boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim _request As String
                        Dim _response As String


                        'ユーザIDがあったらServerIndexも書き込む。なければpublic or group
                        If KeyList.Contains(_boxinfo.ServerName) Then
                            iServerIndex = Convert.ToInt16(KeyList(_boxinfo.ServerName))
                            _request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_boxinfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", iServerIndex.ToString), _boxinfo.BoxID)
                        Else
                            _request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_boxinfo.CreateInf.UserName), "", _boxinfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", _request)
                        ' The request goes out with index 0 and timeout 1000, the same values the
                        ' other owner-change methods use; the response is kept in m_Response
                        ' whatever its outcome.
                        _response = m_Req.Request("AppReqChangeUserBoxOwner", Index, timeout, _request)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", _response)

                        m_Response = _response
                        If (CMessageUtility.IsAck(_response, m_MessageNamespace) = False) Then
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, _boxinfo.BoxID, _boxinfo.CreateInf.UserName)
                            If CanContinueBoxChange = True Then
                                Continue For
                            End If
                            bResult = False
                            Exit Function
                        End If
                        log("ChangeBoxTypeToPrivate", True, _boxinfo.BoxID, _boxinfo.CreateInf.UserName)

                    End If
                Next

            Catch ex As Exception
                bResult = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return bResult
        End Function

        ''' <summary>
        ''' ボックスオーナー属性をGroupに変更
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box.CUserBoxList) As Boolean

            Dim Index As Integer = 0
            Dim timeout As Integer = 1000
            Dim bResult As Boolean = True

            Try

                Dim _boxinfo As CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1
                    _boxinfo = oUserBoxList(i)
                    If _boxinfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        Dim _request As String
                        Dim _response As String

                        _request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _boxinfo.TrackID, _boxinfo.TrackID, _boxinfo.BoxID)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", _request)
                        _response = m_Req.Request("AppReqChangeUserBoxOwner", Index, timeout, _request)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", _response)

                        m_Response = _response
                        If (CMessageUtility.IsAck(_response, m_MessageNamespace) = False) Then
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, _boxinfo.BoxID, _boxinfo.TrackID)
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            bResult = False
                            Exit Function

                        End If
                        log("ChangeBoxTypeToPrivate_Group", True, _boxinfo.BoxID, _boxinfo.TrackID)

                    End If

                Next

            Catch ex As Exception
                bResult = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return bResult
        End Function

        ''' <summary>
        ''' Makes every Group or Private box owned by Public with server index 1. A Private box is
        ''' sent with track ID "1" and a Group box with its own TrackID. Refused requests and
        ''' exceptions are handled as in the other owner-change methods.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box.CUserBoxList) As Boolean

            Dim Index As Integer = 0
            Dim timeout As Integer = 1000
            Dim bResult As Boolean = True

            Try
                Dim _boxinfo As CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1
                    _boxinfo = oUserBoxList(i)

                    If _boxinfo.ComInf.BoxAttribute.Attribute = "Group" _
                        Or _boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim _request As String
                        Dim _response As String
                        Dim _trackid As String
                        If _boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            _trackid = "1"
                        Else
                            _trackid = _boxinfo.TrackID
                        End If
                        _request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _trackid, _boxinfo.BoxID)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", _request)
                        _response = m_Req.Request("AppReqChangeUserBoxOwner", Index, timeout, _request)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", _response)

                        m_Response = _response
                        If (CMessageUtility.IsAck(_response, m_MessageNamespace) = False) Then
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, _boxinfo.BoxID, "Public")
                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            bResult = False
                            Exit Function
                        End If
                        log("ChangeBoxTypeToPublic", True, _boxinfo.BoxID, "Public")


                    End If

                Next

            Catch ex As Exception
                bResult = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return bResult
        End Function

        ''' <summary>
        ''' Numbers tracks by list position and records each old-to-new ID, so tracks with IDs "5"
        ''' and "9" become "1" and "2" and the table holds "5"→"1" and "9"→"2". Both the setting and
        ''' the counter get the new ID, and each track is flagged Appended. When old IDs repeat, the
        ''' later entry overwrites the earlier one in the table.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            'トラックIDの連番変更（管理者モードでは１から振りなおされている）
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                Dim oldTrackID As String = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                Dim newTrackID As String = (i + 1).ToString
                oTrackInfoCollection.Item(i).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection.Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                oTrackIDLinkTable(oldTrackID) = newTrackID
            Next
        End Sub

        ''' <summary>
        ''' Replaces a user's linked track ID with its renumbered value; a user linked to "9"
        ''' becomes linked to "2" in the example above. An empty or missing link, or an ID not in
        ''' the table, is left as it is.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            'ユーザー情報のlinktrackIDを更新
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                Dim nowLinkTrack As String = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                If (Not (nowLinkTrack Is Nothing)) AndAlso (Not nowLinkTrack.Equals("")) AndAlso _
                    oLinkHash.ContainsKey(nowLinkTrack) Then
                    oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(nowLinkTrack))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Clears the track ID and track name of every user; the table argument is not read.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(i).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' AuthNo follows list position: index 0 gets "1", index 4 gets "5". For
        ''' "DeviceAndExtServer", numbering starts after 30000, so index 0 gets "30001".
        ''' Every renumbered user is flagged ADD.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)
            Dim iStartIndex As Integer = 0
            ' The comparison is exact and case-sensitive, so only "DeviceAndExtServer" moves
            ' numbering past 30000.
            If sAuthType.Equals("DeviceAndExtServer") Then
                iStartIndex = 30000
            End If
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                Dim newAuthNo As String = (iStartIndex + i + 1).ToString
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = newAuthNo
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = newAuthNo
                oUserInfoCollection.Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
            Next
        End Sub

        ''' <summary>
        ''' Returns the copy Execute built, which is Nothing before the first run unless a caller
        ''' sets it.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Private m_Parent As System.Windows.Forms.Form
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal enable As Boolean) Implements IComExecutable.PauseProgress

        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' sequence設定パラメータパラメータ.機器管理情報
        ''' </summary>
        ''' <value>ログインに使用</value>
        ''' <returns>ログインに使用</returns>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return MyBase.m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                MyBase.m_DeviceManagementInfo = value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Converts the stored fault code text to an Integer; CInt raises for text that is
                ' not numeric.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault has been recorded.
                If m_Fault Is Nothing Then
                    Return ""
                Else
                    Return m_Fault.faultstring
                End If
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when any of the ADMIN, APPROVAL or ADDRESS functions is set both to load and to use
        ''' the LOCAL option; the checks stop at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If isLoadFromDevice(_DeviceManagementInfo, EFunction.ADMIN) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, EFunction.APPROVAL) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, EFunction.ADDRESS) Then
                Return True
            End If

            Return False

        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' Reads the load configuration for one function; it is true only when DoLoad is set
            ' together with the LOCAL load option.
            Dim _config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If _config.DoLoad AndAlso _
             _config.LoadOption = ELoadOption.LOCAL Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Pauses progress first and then disables the parent form through Invoke; m_Parent has to
        ''' be set, because an Invoke on Nothing raises inside WriteDeviceInfo's Try and ends the
        ''' run with False.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        ''' <summary>
        ''' Reverses progressSuspend in the opposite order: the form is enabled again before
        ''' progress resumes.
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
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Defaults to E_Public; in this sequence only E_Delete changes behaviour, by including
        ''' user data when tracks or users are deleted because their mode is turned off.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property

    End Class


End Namespace
