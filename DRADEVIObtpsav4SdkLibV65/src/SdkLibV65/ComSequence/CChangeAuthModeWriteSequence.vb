' Changes a device's authentication mode over its connection, keeping an encrypted backup for
' restore if a write fails. Execute snapshots the target's DeviceDataB02 and DeviceData.
' WriteDeviceInfo then connects, logs in, takes the device lock, checks the audit log, re-reads
' authentication and admin data, and refuses to continue on a conflict with the snapshot. Next it
' saves the backup, deletes and re-registers tracks and users with renumbered IDs, reassigns box
' owners, writes the operation level, deletes the backup and reloads device data; a Finally block
' unlocks and logs out. On success Execute assembles m_ResultDevice and raises TakEnd.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections

Namespace SdkLibV65.ComSequence

    ''' <summary>
    ''' This class is to information and to write multiple MFPs.
    ''' </summary>
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' This event is set progress bar.
        ''' </summary>
        Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Returned by the Device property. It is a copy of the target taken before any write, and
        ''' gets fresh data only on success.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key used to encrypt the backup file that WriteDeviceInfo saves.
        ''' </summary>
        Private m_CryptoKey As String
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form that owns the dialogs and is disabled during a pause. progressSuspend and
        ''' progressResume reach it through Invoke.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' Has the same signature as ParentEnable, so that call can be marshalled onto the parent
        ''' form's thread with Control.Invoke.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' E_Delete passes True to DeleteTrackAll or DeleteUserAll, but only when track management
        ''' or user authentication is being switched off. Any other value, including the E_Public
        ''' default, passes False.
        ''' </summary>
        Dim myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub

        Public Sub Execute() Implements ComSequence.IComExecutable.Execute
            System.Windows.Forms.Application.DoEvents()

            RaiseEvent NextProgress(10)

            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If
            ' Copied before WriteDeviceInfo changes m_targetDevice. When the write fails, the
            ' result device stays this unchanged copy.
            m_ResultDevice = m_targetDevice.Copy

            m_LastError = ESDKLIBERROR.NO_ERROR

            ' Both snapshots are taken before any device read. m_BeforeDeviceData is the baseline
            ' for the conflict check, and m_AfterDeviceData holds the requested settings that are
            ' put back into DeviceData just before writing.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            m_ExecuteResult = WriteDeviceInfo()
            RaiseEvent NextProgress(100)

            ' DeviceDataB01 and DeviceData start from the pre-change snapshot. Authentication,
            ' boxes, address, admin settings and AdminDeviceInfo are then replaced by the target's
            ' data as WriteDeviceInfo left it. DeviceDataB02 is set last, as a copy of the
            ' finished DeviceData.
            If m_ExecuteResult = True Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If

            ' Raised whether or not the write succeeded.
            RaiseEvent TakEnd()
        End Sub

        Public Function WriteDeviceInfo() As Boolean
            Dim strBackupFilePath As String = ""
            ' Cleared first. The Finally block uses its final value to decide on restore info,
            ' error logging and which footer to write.
            LastError = ESDKLIBERROR.NO_ERROR
            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))
            ' Connect and Login failures return before the Try. The Finally cleanup below (unlock,
            ' logout, footer and closing the log) therefore does not run for them.
            If Connect(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            ' Optional pause after login, in milliseconds as Thread.Sleep takes it; zero skips it.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            Try
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' The lock is taken before any of the reads or writes below, and the Finally block
                ' releases it with ExitDeviceLock.
                If Not (EnterDeviceLock()) Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                Dim oAuditLogState As EAuditLogStatus
                If Not GetAuditLogStatus(oAuditLogState) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log aborts with USER_CANCEL after an error dialog. A nearly full
                ' one asks the user: No aborts the same way and Yes continues. Any other state
                ' passes straight on.
                Select Case oAuditLogState
                    Case EAuditLogStatus.Full
                        Dim cErrorMessage As New CMessageBox()
                        Me.progressResume()
                        CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Case EAuditLogStatus.NearFull
                        Dim cWarning As New CMessageBox()
                        ' The parent stays disabled and progress paused only while the question is
                        ' open, and both exits resume it.
                        Me.progressSuspend()
                        If (CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No) Then
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        Me.progressResume()
                End Select

                RaiseEvent NextProgress(40)


                ' These two failures return without setting LastError here.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                ' 認証情報取得
                If False = GetAuthData() Then
                    Return False
                End If
                ' Compares the authentication just read from the device with the snapshot taken in
                ' Execute. Any difference stops the run with CONFLICT_AUTHMODE_CHANGE before
                ' anything is written.
                If Not (m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication)) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Security level and market area must match between DeviceDataB02 and the
                ' requested DeviceData. A mismatch stops the run before the backup is made.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' Super Restore 情報取得
                RaiseEvent NextProgress(50)
                ' Each colon in the host address becomes an underscore before the file name is
                ' built, as an IPv6 host would otherwise put colons into the name. Once this path
                ' is set, any later failure makes the Finally block point SuperRestoreInfo at this
                ' file.
                strBackupFilePath = m_DataFolder & System.IO.Path.DirectorySeparatorChar & BackupV65.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV65.CBackupConst.EFunctionType.ChangeModeWizard)
                Dim oMainBackupContainer As BackupV65.CCommonBackupContainer
                oMainBackupContainer = BackupV65.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, BackupV65.CBackupConst.EFunctionType.ChangeModeWizard)
                Dim blnResult As Boolean
                ' The backup is encrypted with the constructor's key. A failed save stops the run
                ' before any destructive write.
                blnResult = BackupV65.CBackupDataFactory.SaveWithCryptoTo(oMainBackupContainer, strBackupFilePath, m_CryptoKey)
                If blnResult = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' Restores the requested settings from the Execute snapshot, so the writes below
                ' use them whatever the reads above left in DeviceData.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                RaiseEvent NextProgress(60)

                Dim blnDoSetAuth As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    blnDoSetAuth = False
                End If

                ' Both adjusters run before the on/off tests below, which read the same DeviceData
                ' AuthSetting that these calls receive.
                Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security,
                                                                      m_targetDevice.DeviceData.Authentication.AuthSetting)

                Converter.CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel,
                                                                     m_targetDevice.DeviceDataB02.Authentication.AuthSetting,
                                                                     m_targetDevice.DeviceData.Authentication.AuthSetting)

                '上書きインストール前の認証がTrack:ON->OFFの場合
                If Me.isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If Not (Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        '上書きインストール後の認証がTrackOFFの場合
                        If myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then
                            'TRACKの削除とBOXの削除を選択
                            blnDoSetAuth = Me.DeleteTrackAll(True)
                        Else
                            'Trackのみ削除
                            blnDoSetAuth = Me.DeleteTrackAll(False)
                        End If
                    Else
                        'TRACKのみ削除
                        blnDoSetAuth = Me.DeleteTrackAll(False)
                    End If
                    If blnDoSetAuth = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                '上書きインストール前の認証がUSER:ON->OFFの場合
                If Me.isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If Not (Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        '上書きインストール後の認証がUSEROFFの場合
                        If myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then
                            'USERの削除とBOXの削除を選択
                            blnDoSetAuth = Me.DeleteUserAll(True)
                        Else
                            'USERのみ削除
                            blnDoSetAuth = Me.DeleteUserAll(False)
                        End If
                    Else
                        'USERのみ削除
                        blnDoSetAuth = Me.DeleteUserAll(False)
                    End If
                    If blnDoSetAuth = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '認証設定を書き込む
                blnDoSetAuth = WriteAuthentication()
                If blnDoSetAuth = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' renumberTrackID fills this table with old TrackID to new TrackID.
                ' updateLinkTrackID then reads it so that each user still points at the same
                ' track.
                Dim TrackIDLinkTable As New Hashtable

                ' If track management is on in the new settings, the device's tracks, and then its
                ' users, are deleted again so that registration starts from empty lists.
                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'Track認証管理(ON)の場合は既存のTrack情報を削除
                    blnDoSetAuth = Me.DeleteTrackAll(False)
                    If blnDoSetAuth = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                'ユーザー認証管理が(ON)の場合、ユーザー認証情報を削除する
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    blnDoSetAuth = Me.DeleteUserAll(False)
                    If blnDoSetAuth = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '書き込み'
                ' Track認証管理(ON)の場合はTrack情報を登録
                If Me.isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        Me.renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, TrackIDLinkTable)
                        Me.convertTrackData(m_targetDevice)
                        blnDoSetAuth = Me.RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                        If blnDoSetAuth = False Then
                            LastError = ESDKLIBERROR.SET_TRACK
                            Return False
                        End If
                        RaiseEvent NextProgress(70)

                        blnDoSetAuth = Me.SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                        If blnDoSetAuth = False Then
                            LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                            Return False
                        End If
                    End If
                End If

                ' Users are registered only when user authentication is on both before and after.
                ' Their TrackIDs are remapped through TrackIDLinkTable when tracks stay on, or
                ' cleared otherwise. AuthNo is then renumbered before registration.
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'ユーザー認証(ON)の場合はユーザー認証情報を登録
                    If Me.isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                            Me.updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkTable)
                        Else
                            Me.clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkTable)
                        End If

                        Me.renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                        RaiseEvent NextProgress(80)

                        blnDoSetAuth = Me.RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)

                        If Not blnDoSetAuth Then
                            LastError = ESDKLIBERROR.SET_USERAUTH
                            Return False
                        End If

                        blnDoSetAuth = Me.SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                        If Not blnDoSetAuth Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                            Return False
                        End If

                        ' Extra per-user auth data is written only for the CardAuth and
                        ' BiometricAuth methods of DeviceDataB02. For biometric, the list to write
                        ' is built from the old user list and the newly registered list.
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                            blnDoSetAuth = Me.WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                            If Not (blnDoSetAuth) Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                        ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                            Dim oNewUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing
                            oNewUserList = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)

                            Dim oRegistUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing
                            oRegistUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oNewUserList)
                            blnDoSetAuth = Me.WriteUserAuthData(oRegistUserList, False)
                            If Not blnDoSetAuth Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                        End If

                        ' Private boxes are handed back to their users only after those users
                        ' exist again; WritePublicUser follows.
                        blnDoSetAuth = Me.ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                        If Not blnDoSetAuth Then
                            LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If

                        blnDoSetAuth = Me.WritePublicUser()
                        If Not blnDoSetAuth Then
                            LastError = ESDKLIBERROR.SET_AUTHSETTING
                            Return False
                        End If
                    End If
                End If

                ' Any track mode other than None passes the old box list to ChangeBoxTypeToGroup,
                ' which changes only boxes whose attribute is Group.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    blnDoSetAuth = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If (blnDoSetAuth = False) Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                '運用レベル設定実行
                If Me.WriteOperationLevelSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)
                '※作成したバックアップデータは削除する
                System.IO.File.Delete(strBackupFilePath)

                ' 認証情報取得
                blnDoSetAuth = GetAuthData()
                If blnDoSetAuth = False Then
                    Return False
                End If

                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True Then
                    ' 宛先情報取得
                    blnDoSetAuth = GetAddressData()
                    If blnDoSetAuth = False Then
                        Return False
                    End If
                End If

                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Admin) = True Then
                    ' サービスモード情報取得
                    blnDoSetAuth = GetAdminData()
                    If blnDoSetAuth = False Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(98)

                ' Box情報取得
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True Then
                    ' 宛先情報取得
                    ' Boxの名称が最後に取得した内容に変わっているため、
                    ' 宛先管理に設定されているBox名称も更新する
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                Return True
            Catch ex As Exception
            Finally
                Try
                    ' Runs only on error. If a backup path is set, SuperRestoreInfo is enabled
                    ' with the file's name, without its folder. Conflict codes are logged as
                    ' ConflictData; any other code fetches the device's last error.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If Not (strBackupFilePath.Equals("")) Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim oInfo As System.IO.FileInfo
                            oInfo = New System.IO.FileInfo(strBackupFilePath)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = oInfo.Name
                        End If
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select
                    End If
                    ' Unlock, status read and logout run even after an error or an exception, each
                    ' followed by the optional wait.
                    ExitDeviceLock()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    ' An exception in this cleanup is swallowed.
                    myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
            ' Reached only after an exception in the Try, which the empty Catch swallows.
            Return False
        End Function

        ''' <summary>
        ''' <para>トラックモード番号が@モードの場合、トラックパスワード（トラックネーム）の値をトラックネームと各部情報に設定</para>
        ''' <para>@モード以外の場合、トラックパスワード（トラックネーム）を空で、トラック各部情報にトラックネームの値を設定</para>
        ''' </summary>
        ''' <param name="device">書き込むID</param>
        ''' <remarks></remarks>
        Private Sub convertTrackData(ByVal device As DataObjectV65.CDevice)
            ' Rewrites tracks only on a switch between None and Password track modes, with
            ' DeviceDataB02 as the old mode and DeviceData as the new one; every other pair
            ' returns untouched. Going to None copies TrackPassword into TrackName and empties
            ' TrackInfo. Going to Password copies TrackName into TrackPassword and TrackInfo, so a
            ' track named A ends with password A and info A.
            Dim bolIsMustConvert As Boolean = False

            Dim enumBoxTpBefore As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim enumBoxTpAfter As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            If enumBoxTpBefore = CAuthSetting.ETrackModeSimple.None AndAlso _
               enumBoxTpAfter = CAuthSetting.ETrackModeSimple.Password Then
                'トラックネームモード->パスワードモード
                bolIsMustConvert = True
            ElseIf enumBoxTpBefore = CAuthSetting.ETrackModeSimple.Password AndAlso _
               enumBoxTpAfter = CAuthSetting.ETrackModeSimple.None Then
                'パスワードモード->トラックネームモード
                bolIsMustConvert = True
            End If

            If Not bolIsMustConvert Then
                Exit Sub
            End If

            Dim colTrackInfo As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            For iLoop As Integer = 0 To colTrackInfo.Count - 1
                If enumBoxTpAfter = CAuthSetting.ETrackModeSimple.None Then
                    colTrackInfo(iLoop).TrackSetting.TrackName = colTrackInfo(iLoop).TrackSetting.TrackPassword
                    colTrackInfo(iLoop).TrackSetting.TrackInfo = ""
                Else
                    colTrackInfo(iLoop).TrackSetting.TrackPassword = colTrackInfo(iLoop).TrackSetting.TrackName
                    colTrackInfo(iLoop).TrackSetting.TrackInfo = colTrackInfo(iLoop).TrackSetting.TrackName
                End If
            Next
        End Sub

        ''' <summary>
        ''' BOXの所有タイプをプライベートに変更する
        ''' </summary>
        ''' <param name="oUserBoxList">変更するBOXのリスト</param>
        ''' <param name="oUserInfoCollection">登録するユーザーのリスト</param>
        ''' <param name="oAuthenticationServerInfoList">認証サーバーのリスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV65.Device.Box.CUserBoxList,
                                                  ByVal oUserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection,
                                                  ByVal oAuthenticationServerInfoList As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            ' Sends one AppReqChangeUserBoxOwner request for each box whose attribute is Private,
            ' naming the box creator's user as the owner. iBoxNo and iTime are passed unchanged to
            ' m_Req.Request for every box.
            Const iBoxNo As Integer = 0
            Const iTime As Integer = 1000
            Dim bolReturn As Boolean = True
            Dim iServerIndex As Short
            Dim oHash As New Hashtable
            Dim strRequest As String
            Dim strResponse As String
            Dim oBoxInfo As DataObjectV65.Device.Box.CBoxInfo
            Try
                ' 認証済み、ならされているサーバーのリストを作成
                If Not oAuthenticationServerInfoList Is Nothing Then
                    For Each oAuthServerInfo As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthServerInfo.IsEntry Then
                            oHash(oAuthServerInfo.ServerName) = Convert.ToInt16(oAuthServerInfo.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' The ServerIndex element is added only when the box's server name is in
                        ' the map. Otherwise that slot in the request gets an empty string.
                        If (oHash.Contains(oBoxInfo.ServerName)) Then
                            iServerIndex = Convert.ToInt16(oHash(oBoxInfo.ServerName))
                            ' The user name is escaped with SecurityElement.Escape, so a name
                            ' containing & or < still yields well-formed XML.
                            strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                        "<OperatorInfo>" & _
                                                            "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "<NewOwnerInfo>" & _
                                                            "<UserType>User</UserType>" & _
                                                            "<UserName>{2}</UserName>" & _
                                                            "{3}" & _
                                                        "</NewOwnerInfo>" & _
                                                        "<BoxInfo>" & _
                                                            "<BoxID>{4}</BoxID>" & _
                                                        "</BoxInfo>" & _
                                                    "</AppReqChangeUserBoxOwner>", m_AuthKey, _
                                                                                    m_LockKey, _
                                                                                    System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                                                    String.Format("<ServerIndex>{0}</ServerIndex>", iServerIndex.ToString()), _
                                                                                    oBoxInfo.BoxID)
                        Else
                            strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                        "<OperatorInfo>" & _
                                                            "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "<NewOwnerInfo>" & _
                                                            "<UserType>User</UserType>" & _
                                                            "<UserName>{2}</UserName>" & _
                                                            "{3}" & _
                                                        "</NewOwnerInfo>" & _
                                                        "<BoxInfo>" & _
                                                            "<BoxID>{4}</BoxID>" & _
                                                        "</BoxInfo>" & _
                                                    "</AppReqChangeUserBoxOwner>", m_AuthKey, _
                                                                                    m_LockKey, _
                                                                                    System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                                                    "", _
                                                                                    oBoxInfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", strRequest)
                        strResponse = m_Req.Request("AppReqChangeUserBoxOwner", iBoxNo, iTime, strRequest)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", strResponse)
                        m_Response = strResponse
                        ' A reply that is not an Ack records the fault and logs the box.
                        ' CanContinueBoxChange then decides between stopping with False and moving
                        ' on to the next box with the result still True.
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            If (Me.CanContinueBoxChange = False) Then
                                bolReturn = False
                                Exit For
                            Else
                                Continue For
                            End If
                        End If
                        Me.log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch oEx As Exception
                ' Any exception ends the loop and makes the result False.
                bolReturn = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return bolReturn
        End Function

        ''' <summary>
        ''' BOXの所有タイプをグループに変更する
        ''' </summary>
        ''' <param name="oUserBoxList">変更するBOXのリスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV65.Device.Box.CUserBoxList) As Boolean
            ' For each box whose attribute is Group, asks the device to make it Track-owned. The
            ' box's TrackID is sent as both UserName and TrackID, and ServerIndex is fixed at 1.
            Const iBoxNo As Integer = 0
            Const iTime As Integer = 1000
            Dim bolReturn As Boolean = True
            Dim strRequest As String
            Dim strResponse As String
            Dim oBoxInfo As DataObjectV65.Device.Box.CBoxInfo
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<LockKey>{1}</LockKey>" & _
                                                    "<NewOwnerInfo>" & _
                                                        "<UserType>Track</UserType>" & _
                                                        "<UserName>{2}</UserName>" & _
                                                        "<ServerIndex>1</ServerIndex>" & _
                                                        "<TrackID>{3}</TrackID>" & _
                                                    "</NewOwnerInfo>" & _
                                                    "<BoxInfo>" & _
                                                        "<BoxID>{4}</BoxID>" & _
                                                    "</BoxInfo>" & _
                                                "</AppReqChangeUserBoxOwner>", m_AuthKey, _
                                                                                m_LockKey, _
                                                                                oBoxInfo.TrackID, _
                                                                                oBoxInfo.TrackID, _
                                                                                oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", strRequest)
                        strResponse = m_Req.Request("AppReqChangeUserBoxOwner", iBoxNo, iTime, strRequest)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", strResponse)
                        m_Response = strResponse
                        ' Same failure rule as the Private change: CanContinueBoxChange decides
                        ' whether one rejection stops the loop.
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            If (Me.CanContinueBoxChange = False) Then
                                bolReturn = False
                                Exit For
                            Else
                                Continue For
                            End If
                        End If
                        Me.log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                    End If
                Next
            Catch oEx As Exception
                bolReturn = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return bolReturn
        End Function

        ''' <summary>
        ''' BOXの所有タイプをパブリックに変更する
        ''' </summary>
        ''' <param name="oUserBoxList">変更するBOXのリスト</param>
        ''' <returns></returns>
        ''' <remarks>未使用</remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV65.Device.Box.CUserBoxList) As Boolean
            ' Makes every Group or Private box Public. Private boxes send TrackID 1, while Group
            ' boxes send their own TrackID. Failures follow the same CanContinueBoxChange rule as
            ' the other owner changes.
            Const iBoxNo As Integer = 0
            Const iTime As Integer = 1000
            Dim bolReturn As Boolean = True
            Dim strRequest As String
            Dim strResponse As String
            Dim oBoxInfo As DataObjectV65.Device.Box.CBoxInfo
            Dim iTrackID As String
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or
                        oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            iTrackID = "1"
                        Else
                            iTrackID = oBoxInfo.TrackID
                        End If
                        strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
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
                                                "</AppReqChangeUserBoxOwner>", m_AuthKey, _
                                                                                m_LockKey, _
                                                                                iTrackID, _
                                                                                oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", strRequest)
                        strResponse = m_Req.Request("AppReqChangeUserBoxOwner", iBoxNo, iTime, strRequest)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", strResponse)
                        m_Response = strResponse
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            If (Me.CanContinueBoxChange = False) Then
                                bolReturn = False
                                Exit For
                            Else
                                Continue For
                            End If
                        End If
                        Me.log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                    End If
                Next
            Catch oEx As Exception
                bolReturn = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return bolReturn
        End Function

        ''' <summary>
        ''' Trackを再採番する
        ''' </summary>
        ''' <param name="oTrackInfoCollection">Track情報のリスト</param>
        ''' <param name="oTrackIDLinkTable">旧Track情報と新Track情報のリンクテーブル格納変数</param>
        ''' <remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As DataObjectV65.Device.UserAuth.CTrackInfoCollection,
                                    ByVal oTrackIDLinkTable As Hashtable)
            ' Gives tracks IDs 1..n in collection order, setting both TrackSetting and
            ' TrackCounter and marking each one Modified. For example, IDs 5 and 9 become 1 and 2,
            ' and the table gets 5→1 and 9→2. If two tracks shared an old ID, the later one wins
            ' in the table.
            Dim strOldTrackID As String
            Dim strNewTrackID As String
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                strOldTrackID = oTrackInfoCollection(i).TrackSetting.TrackID
                strNewTrackID = (i + 1).ToString
                ' 新旧TrackID対応表を作成
                oTrackInfoCollection(i).TrackSetting.TrackID = strNewTrackID
                oTrackInfoCollection(i).TrackCounter.TrackID = strNewTrackID
                oTrackInfoCollection(i).EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(strOldTrackID) = strNewTrackID
            Next
        End Sub

        ''' <summary>
        ''' ユーザーTrackIDを新しいTrackIDに再設定する
        ''' </summary>
        ''' <param name="oUserInfoCollection">ユーザー情報のリスト</param>
        ''' <param name="oLinkHash">旧Track情報と新Track情報のリンクテーブル格納変数</param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection,
                                      ByVal oLinkHash As Hashtable)
            ' A user whose TrackID is in the table takes the new ID, so 9 becomes 2 in the example
            ' above. Nothing, empty or unmapped IDs are left as they were.
            Dim strTrackID As String
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                strTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID
                If strTrackID IsNot Nothing AndAlso Not strTrackID.Equals("") AndAlso oLinkHash.ContainsKey(strTrackID) Then
                    oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(strTrackID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' ユーザーTrackIDを空にする
        ''' </summary>
        ''' <param name="oUserInfoCollection">ユーザー情報のリスト</param>
        ''' <param name="oLinkHash">旧Track情報と新Track情報のリンクテーブル格納変数</param>
        ''' <remarks></remarks>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection,
                                   ByVal oLinkHash As Hashtable)
            ' Empties TrackID and TrackName for every user; WriteDeviceInfo calls this when track
            ' management is off in the new settings.
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection(i).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' ユーザー情報のAuthNoを再設定する
        ''' </summary>
        ''' <param name="oUserInfoCollection">ユーザー情報のリスト</param>
        ''' <param name="sAuthType">認証モード</param>
        ''' <remarks></remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection,
                                   ByVal sAuthType As String)
            ' Numbers users 1..n in collection order on both AuthUserSetting and AuthCounter and
            ' marks each one Modified. Three users get 1, 2 and 3, whatever numbers they had
            ' before.
            Const CBaseNo As Integer = 0
            Dim strAuthNo As String
            For i As Integer = CBaseNo To oUserInfoCollection.Count - 1
                strAuthNo = (i + 1).ToString
                oUserInfoCollection(i).AuthUserSetting.AuthNo = strAuthNo
                oUserInfoCollection(i).AuthCounter.AuthNo = strAuthNo
                oUserInfoCollection(i).EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub

        ''' <summary>
        ''' Returns the result device built by Execute, not the target passed to the constructor.
        ''' </summary>
        Public Property Device() As CDevice Implements ComSequence.IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements ComSequence.IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements ComSequence.IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        Public Event PauseProgress(ByVal boolState As Boolean) Implements ComSequence.IComExecutable.PauseProgress

        Public Event TakEnd() Implements ComSequence.IComExecutable.TakEnd

        Public Property DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Parses the stored faultcode with CInt; the setter writes it back with CStr.
                Return CInt(Me.m_Fault.faultcode)
            End Get
            Set(value As Integer)
                Me.m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault has been recorded. The setter writes into
                ' m_Fault directly.
                If m_Fault Is Nothing Then
                    Return ""
                Else
                    Return m_Fault.faultstring
                End If
            End Get
            Set(value As String)
                m_Fault.faultstring = value
            End Set
        End Property

        Public Event NextProgress(ByVal percentage As Double) Implements ComSequence.IComExecutable.NextProgress

        ''' <summary>
        ''' True when any of Box, ScanToPC or Address is set to load from the device.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Box) Then
                Return True
            End If
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ScanToPC) Then
                Return True
            End If
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                Return True
            End If

            Return False
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                          ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim LoadConfigInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
            LoadConfigInfo = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            ' True only when the function is enabled for loading and its option is eFromDevice.
            If LoadConfigInfo.DoLoad = True AndAlso LoadConfigInfo.LoadOption = CEnumDefine.ELoadOption.eFromDevice Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Sub progressSuspend()
            ' Raises PauseProgress(False) first, then disables the parent through Invoke so the
            ' change runs on the form's thread. progressResume reverses the order.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger has been created.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            ' Called through EnablerDelegate by Invoke, so it runs on the parent form's thread.
            m_Parent.Enabled = IsEnable
        End Sub
        Public Event NextDevice(ByVal sStatus As String) Implements ComSequence.IComExecutable.NextDevice
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                ' Must be set before Execute; WriteDeviceInfo reads it only when switching tracks
                ' or users off.
                myBoxDeleteOption = value
            End Set
        End Property
    End Class

End Namespace
