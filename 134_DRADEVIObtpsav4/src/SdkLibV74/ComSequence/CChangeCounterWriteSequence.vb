' Writes edited user, track and counter data back to a device while keeping its boxes consistent.
' Execute snapshots the target device's DeviceDataB02 and DeviceData, calls WriteDeviceInfo, and
' on success builds the result device from the snapshot plus the data read back. WriteDeviceInfo
' runs connect, login and lock, checks the audit log, reads admin, auth and box data, rejects
' conflicts, and saves an encrypted backup. It then moves private and group boxes to Public,
' deletes and re-registers tracks and users with renumbered IDs and counters, restores box owners
' and reads the data back. Its Finally releases the lock, logs out, closes the log and, on error,
' points the restore info at the backup; dialogs disable the parent form through Invoke while
' progress is paused.
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV74.ComSequence
''' <summary>
''' Sequence object driven through IComExecutable: the caller sets DeviceManagementInfo and Parent,
''' calls Execute, then reads ExecuteResult, Device and the LastError properties after TakEnd is
''' raised.
''' </summary>
Public Class CChangeCounterWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

    Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Copy of the target device made at the start of Execute; Execute and WriteDeviceInfo fill it
    ''' with read-back data, and the Device property returns it.
    ''' </summary>
    Private m_ResultDevice As CDevice

    ''' <summary>
    ''' Key handed to CBackupDataFactory.SaveWithCryptoTo when the pre-write backup file is
    ''' encrypted.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Return value of WriteDeviceInfo from the last Execute, exposed through ExecuteResult.
    ''' </summary>
    Private m_ExecuteResult As Boolean

    ''' <summary>
    ''' Owner form for the audit-log dialogs and the form whose Enabled flag progressSuspend and
    ''' progressResume toggle through Invoke.
    ''' </summary>
    Private m_Parent As Form

    ''' <summary>
    ''' The folders go to the base sequence; DeviceManagementInfo is not a parameter and must be set
    ''' through its property before Execute, because Connect, the backup file name and the load
    ''' checks all read it.
    ''' </summary>
    Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice
    End Sub

    Public Sub Execute() Implements IComExecutable.Execute
        ' Lets pending window messages run before the long, blocking device sequence starts.
        Application.DoEvents()
        RaiseEvent NextProgress(10)
        If Me.m_targetDevice Is Nothing Then
            Me.m_ExecuteResult = False
        End If

        ' The result device starts as a full copy of the target, so members this method does not
        ' overwrite keep the target's values.
        m_ResultDevice = Me.m_targetDevice.Copy()
        Me.m_LastError = ESDKLIBERROR.NO_ERROR

        ' The before snapshot is the device-side data (DeviceDataB02) and the after snapshot is
        ' the edited data (DeviceData). WriteDeviceInfo compares the first against the freshly
        ' read authentication and writes the second back to the device.
        Me.m_BeforeDeviceData = CType(Me.m_targetDevice.DeviceDataB02.Copy, CDeviceData)
        Me.m_AfterDeviceData = CType(Me.m_targetDevice.DeviceData.Copy, CDeviceData)
        Me.m_ExecuteResult = WriteDeviceInfo()
        ' Raised whether or not the write succeeded.
        RaiseEvent NextProgress(100)

        If Me.m_ExecuteResult Then
            Me.m_ResultDevice.DeviceDataB01 = CType(Me.m_BeforeDeviceData.Copy, CDeviceData)
            Me.m_ResultDevice.DeviceData = CType(Me.m_BeforeDeviceData.Copy, CDeviceData)
            Me.m_ResultDevice.DeviceData.Authentication = CType(Me.m_targetDevice.DeviceDataB02.Authentication.Copy, CAuthentication)
            Me.m_ResultDevice.DeviceData.Address = CType(Me.m_targetDevice.DeviceDataB02.Address.Copy, CAddress)
            Me.m_ResultDevice.DeviceData.DeviceAdminSetting = CType(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy, CDeviceAdminSetting)
            Me.m_ResultDevice.AdminDeviceInfo = CType(Me.m_targetDevice.AdminDeviceInfo.Copy, CDeviceAdminInfo)
            Me.m_ResultDevice.DeviceDataB02 = CType(Me.m_ResultDevice.DeviceData.Copy, CDeviceData)
        End If
        ' Raised on both success and failure, so the caller always learns that the sequence has
        ' finished.
        RaiseEvent TakEnd()
    End Sub

#Region " -- PrivateMethod -- "
    ''' <summary>
    ''' Returns True only when every step succeeds; each failing step stores its own ESDKLIBERROR
    ''' code before returning False. Every return from inside the Try runs the Finally, whose
    ''' restore info, conflict log and footer all depend on LastError.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean
        Dim strBackupFileName As String = ""
        Dim loglevel As EAuditLogStatus

        '最初にエラー情報を初期化
        LastError = ESDKLIBERROR.NO_ERROR
        ' Progress rises in fixed steps: 20 here, then 30, 40, 50, 60, 70, 90 and 100 as the write
        ' advances.
        RaiseEvent NextProgress(20)
        '------------------------------------
        '--   ログ出力開始
        '------------------------------------
        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

        '------------------------------------
        '-- ログイン
        '------------------------------------
        If Connect(Me.m_DeviceManagementInfo) = False Then
            '接続失敗
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If
        RaiseEvent NextProgress(30)

        If Login() = False Then
            '接続失敗
            LastError = ESDKLIBERROR.LOGIN
            Return False
        End If

        ' AFTER_LOGIN_WAIT is passed to Thread.Sleep as milliseconds; zero skips the pause.
        If AFTER_LOGIN_WAIT <> 0 Then
            Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        ' Failing here is the one early exit that cleans up on its own: it logs out and closes the
        ' log before returning.
        If Me.GetDeviceInfo_SupportFunction = False Then
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            Logout()
            myLogger.Close()
            Return False
        End If

        ' Connect, Login and the support-function check return before this Try, so their failures
        ' skip the Finally: no lock release, no restore info and no log footer. The
        ' support-function check logs out and closes the log itself.
        Try
            ' The Finally calls ExitDeviceLock on every path through this Try, including a failed
            ' EnterDeviceLock; m_LockKey from the lock goes into every box owner request.
            If Not EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

#Region "ログ満杯チェック"
            'ログが多いと時間が掛かり、Backupの時構成保存でタイムアウトし、データ未取得で更新が走ってしまう
            If Not GetAuditLogStatus(loglevel) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            ElseIf loglevel = EAuditLogStatus.Full Then
                Dim Messanger As New CMessageBox
                ' Pauses the progress display and disables the parent form while the modal dialog
                ' is shown; progressResume undoes both on every branch before returning.
                progressSuspend()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION

                Return False
            ElseIf loglevel = EAuditLogStatus.NearFull Then
                Dim Messanger As New CMessageBox
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL

                    Return False
                End If
                progressResume()
            End If
#End Region
            'event通知
            RaiseEvent NextProgress(40)

            ' No LastError is set here, so the Finally acts on whatever value GetAdminDataCommon
            ' left.
            If Me.GetAdminDataCommon = False Then
                Return False
            End If

            'カウンタ更新の場合AuthKeyを常にとる必要がある
            '認証情報取得
            If Me.GetAuthData = False Then
                Return False
            End If

            '保存用にステータス取得
            If Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            '機器構成情報の変更チェックを行う
            If Not Me.m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            ElseIf Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            ElseIf Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If

            'event通知
            RaiseEvent NextProgress(50)

            ' Colons in the host address are replaced so the name is a valid file name, e.g. host
            ' "fe80::1" becomes "fe80__1" inside the generated name. Once this is set, any later
            ' error makes the Finally record the file in SuperRestoreInfo.
            strBackupFileName = Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.SYSTEM)


            'eMain保存処理
            If CBackupDataFactory.SaveWithCryptoTo(CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.ALL), strBackupFileName, Me.m_CryptoKey) = False Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If

            'カウンタ更新時は機器設定の更新を発生させないように機器構成情報をeMain機器台帳上の物をセットする
            '←カウンタのみの項目以外は、更新しても実質更新を発生させないで正常終了する為(SDK-A900000)
            Me.m_targetDevice.DeviceData = CType(Me.m_AfterDeviceData.Copy, CDeviceData)

            RaiseEvent NextProgress(60)
            '------------------------------------
            'BOX設定変更
            '------------------------------------
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()
            ' Private and group boxes are first handed to Public. ChangeBoxTypeToPrivate and
            ' ChangeBoxTypeToGroup later give them owners again from the same DeviceDataB02 box
            ' list, after users and tracks have been deleted and re-registered.
            If ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If
            '-- 認証機能設定
            If WriteAuthentication() = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'ユーザ情報削除
            'ユーザー認証するときだけ削除する
            If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Deletion follows the new AuthSetting: users are removed only when isUserAuthOn
                ' is true for it, and tracks only when isTrackManagementOn is true.
                If Me.DeleteUserAll(False) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If
            'Track情報削除
            'Track認証するときだけ削除する
            If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Me.DeleteTrackAll(False) = False Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            'Trackの登録を行う
            Dim TrackIDLinkTable As New Hashtable
            Me.renumberTrackID(Me.m_targetDevice.DeviceData.Authentication.TrackCollection, TrackIDLinkTable)
            If Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection) = False Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If
            'Trackカウンタの登録(Trackしか登録しない)
            RaiseEvent NextProgress(70)
            '再採番したトラックＩＤ
            If Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection) = False Then
                LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                Return False
            End If
            ' Users must point at the new track IDs, and get sequential AuthNo values, before
            ' RegistUserAuthSetting and SetUserCounter send them.
            Me.updateLinkTrackID(Me.m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkTable)
            Me.renumberAuthNo(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
            'ユーザ認証情報の登録
            RaiseEvent NextProgress(90)
            If Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If
            'ユーザ認証カウンタの登録
            If Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            ' Authentication data is written only for the device-side methods "CardAuth" and
            ' "BiometricAuth"; any other method skips this step.
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") = True Then
                If Me.WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection, False) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") = True Then
                Dim oRegistUserInfoList As CUserInfoCollection
                Dim oBiometricUserInfoList As CUserInfoCollection
                ' For biometric devices the list to write is built from the registration list of
                ' the edited data combined with the device-side user collection.
                oRegistUserInfoList = CAuthDataUtility.CreateRegistUserList(m_targetDevice, False)
                oBiometricUserInfoList = Nothing

                oBiometricUserInfoList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserInfoList)
                If Me.WriteUserAuthData(oBiometricUserInfoList, False) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If

            'BOX設定変更
            If ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList) = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

            'Trackモードがオフ以外ならシンプルTrack用のグループBOXの設定を行う
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then
                '追加。クライアントコードは引き継がないといけないので、レジストモードBの後に実行する必要あり。
                If ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            ' A public user failure is reported with the same code as a failed
            ' WriteAuthentication.
            If Me.WritePublicUser() = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'event通知
            RaiseEvent NextProgress(100)

            'バックアップファイル削除
            File.Delete(strBackupFileName)

#Region "カウンタ更新時は読みだしたデータからcompareを行わない"
            ''ユーザー、トラック切り替え後
            If Me.GetAuthData = False Then
                Return False
            End If
            'compareを行わない!
#End Region

            ' Execute's success branch later replaces the whole result DeviceDataB02, so this
            ' value lasts only until then.
            Me.m_ResultDevice.DeviceDataB02.Authentication = CType(Me.m_targetDevice.DeviceDataB02.Authentication.Copy, CAuthentication)

            '全データ保存用

            If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) = True Then
                '-- Addressテーブルの取得
                If Me.GetAddressData = False Then
                    Return False
                End If

                '-----------------------------
                'アドレス帳をBOXの名前で保持
                '-----------------------------
                CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                Me.m_ResultDevice.DeviceDataB02.Address = CType(Me.m_targetDevice.DeviceDataB02.Address.Copy, CAddress)
            End If

            ' The admin setting table is read back only when DEVICECTRL is a load function.
            If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.DEVICECTRL) = True Then
                '-- AdminSettingテーブルの取得
                If Me.GetAdminData = False Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            ' An exception returns False and leaves LastError as it was, so the Finally's branches
            ' follow that value.
            Return False
        Finally
            ' Cleanup errors are swallowed here, so the Finally never throws over the function's
            ' return value.
            Try
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    ' Only the file name (FileInfo.Name, no folder) goes into SuperRestoreInfo,
                    ' and only when a backup name was built before the error.
                    If strBackupFileName.Equals("") = False Then
                        Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim fi As New System.IO.FileInfo(strBackupFileName)
                        Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                    End If
                    ' Only the four conflict codes produce the ConflictData log line; other errors
                    ' log nothing extra here.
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

                ExitDeviceLock()
                '------------------------------------
                '--   ログアウト
                '------------------------------------
                '操作モードを戻す
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                ' Device status is read after the lock is released and before logout, with the
                ' same optional waits around it.
                Me.GetDeviceStatus()

                Logout()
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                ' The footer reports success only when LastError is still NO_ERROR after the whole
                ' sequence.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    '------------------------------------
                    '-- ログ出力
                    '------------------------------------
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    '------------------------------------
                    '-- ログ出力
                    '------------------------------------
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If

                '------------------------------------
                '--   ログクローズ
                '------------------------------------
                myLogger.Close()
            Catch ex As Exception
                '忘れ
            End Try
        End Try

    End Function
#End Region

#Region " 新規作成 "

    '#Region " BOXステータスの変更を行う "
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        'BOX情報登録、追加用
        Dim oBoxWriteReq As String
        Dim oBoxWriteResp As String
        ' RetryCount 0 and RetryWait 1000 are passed unchanged to m_Req.Request for every box
        ' request in this method.
        Dim RetryCount As Integer = 0
        Dim RetryWait As Integer = 1000
        Dim oTempBoxInfo As CBoxInfo
        Dim result As Boolean = True
        Dim serverIndex As Int16
        ' Maps server name to Int16 server index for entered servers only; a repeated name keeps
        ' the last index.
        Dim oServerIndexLinkTable As New Hashtable

        ' Returns every box whose attribute is "Private" to its creator by user name. A server
        ' index is added only when the box's server name is in the table, e.g. a box on entered
        ' server "S1" with index 2 gets <ServerIndex>2</ServerIndex>, and any other box gets none.
        Try
            If Not oAuthenticationServerInfoList Is Nothing Then
                For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If oAuthenticationServerInfo.IsEntry = True Then
                        oServerIndexLinkTable(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                    End If
                Next
            End If

            For i As Integer = 0 To oUserBoxList.Count - 1
                oTempBoxInfo = oUserBoxList(i)
                If oTempBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    If oServerIndexLinkTable.Contains(oTempBoxInfo.ServerName) Then
                        serverIndex = Convert.ToInt16(oServerIndexLinkTable(oTempBoxInfo.ServerName))
                        oBoxWriteReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                     m_AuthKey, _
                                                     m_LockKey, _
                                                     System.Security.SecurityElement.Escape(oTempBoxInfo.CreateInf.UserName), _
                                                     String.Format("<ServerIndex>{0}</ServerIndex>", serverIndex.ToString), _
                                                     oTempBoxInfo.BoxID)
                    Else
                        oBoxWriteReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                    m_AuthKey, _
                                                    m_LockKey, _
                                                    System.Security.SecurityElement.Escape(oTempBoxInfo.CreateInf.UserName), _
                                                    "", _
                                                    oTempBoxInfo.BoxID)
                    End If

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", oBoxWriteReq)
                    oBoxWriteResp = Me.m_Req.Request("AppReqChangeUserBoxOwner", RetryCount, RetryWait, oBoxWriteReq)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", oBoxWriteResp)
                    '---------------------------
                    'データチェック
                    Me.m_Response = oBoxWriteResp
                    ' On a non-ack the fault is stored and logged. If CanContinueBoxChange is true
                    ' the next box is tried and result stays True; otherwise result becomes False
                    ' and the loop stops.
                    If CMessageUtility.IsAck(oBoxWriteResp, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(oBoxWriteResp, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, oTempBoxInfo.BoxID, oTempBoxInfo.CreateInf.UserName)
                        If CanContinueBoxChange = True Then
                            Continue For
                        Else
                            result = False
                        End If
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate", True, oTempBoxInfo.BoxID, oTempBoxInfo.CreateInf.UserName)
                End If
            Next
        Catch ex As Exception
            ' Any exception, including one from the box list or request, makes the whole change
            ' report False.
            result = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Gives every box whose attribute is "Group" back to its track. The box's TrackID is sent as
    ''' both UserName and TrackID, and ServerIndex is fixed at 1. Results are logged under the
    ''' ChangeBoxTypeToPrivate_Group label, and non-acks use the same CanContinueBoxChange rule as
    ''' the private version.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        'BOX情報登録、追加用
        Dim oBoxWriteReq As String
        Dim oBoxWriteResp As String
        Dim RetryCount As Integer = 0
        Dim RetryWait As Integer = 1000
        Dim oTempBoxInfo As CBoxInfo
        Dim result As Boolean = True

        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                oTempBoxInfo = oUserBoxList(i)
                If oTempBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    'グループBOXの時'SERVERモード時のみのため決めうち「1」
                    'Track名→TrackID 2011.5.12
                    oBoxWriteReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oTempBoxInfo.TrackID, oTempBoxInfo.TrackID, oTempBoxInfo.BoxID)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", oBoxWriteReq)
                    oBoxWriteResp = Me.m_Req.Request("AppReqChangeUserBoxOwner", RetryCount, RetryWait, oBoxWriteReq)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", oBoxWriteResp)
                    '---------------------------
                    'データチェック
                    Me.m_Response = oBoxWriteResp
                    If CMessageUtility.IsAck(oBoxWriteResp, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(oBoxWriteResp, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate_Group", False, oTempBoxInfo.BoxID, oTempBoxInfo.TrackID)
                        If CanContinueBoxChange = True Then
                            Continue For
                        Else
                            result = False
                        End If
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate_Group", True, oTempBoxInfo.BoxID, oTempBoxInfo.TrackID)
                End If
            Next
        Catch ex As Exception
            result = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Hands every "Group" or "Private" box to the Public owner. The TrackID element is "1" for a
    ''' private box and the box's own TrackID for a group box, e.g. a group box with TrackID "7"
    ''' sends &lt;TrackID&gt;7&lt;/TrackID&gt;. Other boxes are left untouched, and failures follow
    ''' the same CanContinueBoxChange rule as the other box changes.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        'BOX情報登録、追加用
        Dim oBoxWriteReq As String
        Dim oBoxWriteResp As String
        Dim RetryCount As Integer = 0
        Dim RetryWait As Integer = 1000
        Dim oTempBoxInfo As CBoxInfo
        Dim result As Boolean = True
        Dim groupTrackID As String

        Try
#Disable Warning BC42105
#Disable Warning BC42030
            For i As Integer = 0 To oUserBoxList.Count - 1
                oTempBoxInfo = oUserBoxList(i)
                If oTempBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oTempBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    'グループBOXの時'SERVERモード時のみのため決めうち「1」
                    'Track名→TrackID 2011.5.12
                    If oTempBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        groupTrackID = "1"
                    Else
                        groupTrackID = oTempBoxInfo.TrackID
                    End If
                    oBoxWriteReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, groupTrackID, oTempBoxInfo.BoxID)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", oBoxWriteReq)
                    oBoxWriteResp = Me.m_Req.Request("AppReqChangeUserBoxOwner", RetryCount, RetryWait, oBoxWriteReq)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", oBoxWriteResp)
                    '---------------------------
                    'データチェック
                    Me.m_Response = oBoxWriteResp
                    If CMessageUtility.IsAck(oBoxWriteResp, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(oBoxWriteResp, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, oTempBoxInfo.BoxID, "Public")
                        If CanContinueBoxChange = True Then
                            Continue For
                        Else
                            result = False
                        End If
                        Exit For
                    End If
                    log("ChangeBoxTypeToPublic", True, oTempBoxInfo.BoxID, "Public")
                End If
            Next
#Enable Warning BC42105
#Enable Warning BC42030
        Catch ex As Exception
            result = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Gives tracks IDs "1", "2", ... in collection order, in both TrackSetting and TrackCounter,
    ''' and marks each one Modified. Example: tracks with IDs "5" and "9" become "1" and "2", and
    ''' the table gets 5→1 and 9→2; a repeated old ID keeps only its last mapping.
    ''' </summary>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
        Dim oldID As String
        Dim newID As String
        For i As Integer = 0 To oTrackInfoCollection.Count - 1
            oldID = oTrackInfoCollection(i).TrackSetting.TrackID
            newID = (i + 1).ToString()
            oTrackInfoCollection(i).TrackSetting.TrackID = newID
            oTrackInfoCollection(i).TrackCounter.TrackID = newID
            oTrackInfoCollection(i).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            oTrackIDLinkTable(oldID) = newID
        Next
    End Sub

    ''' <summary>
    ''' Replaces each user's TrackID with its new value from the table; users with no TrackID, or
    ''' with one not in the table, keep their value.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
        Dim oldTrackID As String

        For i As Integer = 0 To oUserInfoCollection.Count - 1
            oldTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID
            If oldTrackID Is Nothing OrElse oldTrackID.Equals("") Then
            Else
                If oLinkHash.ContainsKey(oldTrackID) Then
                    oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(oldTrackID))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives users AuthNo "1", "2", ... by position in both AuthUserSetting and AuthCounter and
    ''' marks each one Modified, so the registration and counter requests carry matching numbers.
    ''' </summary>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
        Dim newNo As String

        For i As Integer = 0 To oUserInfoCollection.Count - 1
            newNo = (i + 1).ToString()
            oUserInfoCollection(i).AuthUserSetting.AuthNo = newNo
            oUserInfoCollection(i).AuthCounter.AuthNo = newNo
            oUserInfoCollection(i).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
    End Sub

#End Region

#Region "新規作成"

    ''' <summary>
    ''' Returns the result device built by Execute; a value set here is replaced when Execute
    ''' starts.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal Value As CDevice)
            m_ResultDevice = Value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Must be set before Execute when a dialog can appear, because progressSuspend and
    ''' progressResume call Invoke on it.
    ''' </summary>
    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As Form)
            m_Parent = Value
        End Set
    End Property

    Public Event PauseProgress(ByVal PauseProgressFlg As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' Holds the connection target and load settings read throughout WriteDeviceInfo; on error its
    ''' SuperRestoreInfo receives the backup file name.
    ''' </summary>
    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' SDKEｒｒ詳細番号をセットする
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The stored fault code string is converted with CInt, e.g. "12" gives 12; the setter
            ' stores the number back with CStr.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' SDKErrorをセットする
    ''' </summary>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' OpenAPIError詳細文字列を提供する
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Returns an empty string while no fault has been stored.
            If Me.m_Fault Is Nothing Then
                Return ""
            Else
                Return m_Fault.faultstring
            End If
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    ''' <summary>
    ''' Carries the fixed percentage steps raised by Execute and WriteDeviceInfo.
    ''' </summary>
    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

    ''' <summary>
    ''' True when DEVICECTRL, FAVORIT or ADDRESS, checked in that order, is set to load from the
    ''' device.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.DEVICECTRL) Then
            Return True
        ElseIf Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FAVORIT) Then
            Return True
        ElseIf Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Requires both DoLoad and the LoadFromDevice option on the function's load configuration.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
        'LoadConfigに対して、実行するかを設定している為
        Dim config As CLoadConfig
        config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If config.DoLoad = True AndAlso config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Pauses progress first, then disables the parent form through Invoke, so Enabled is changed
    ''' on the form's own thread while this thread waits.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        'ハングに対応
        Dim d As EnablerDelegate
        d = New EnablerDelegate(AddressOf ParentEnable)

        m_Parent.Invoke(d, New Object() {False})
    End Sub

    ''' <summary>
    ''' Mirrors progressSuspend in reverse order: the form is enabled again before progress resumes.
    ''' </summary>
    Private Sub progressResume()
        Dim d As EnablerDelegate
        d = New EnablerDelegate(AddressOf ParentEnable)

        m_Parent.Invoke(d, New Object() {True})
        'パレントエネーブリング
        RaiseEvent PauseProgress(True)
        'ハング対応
    End Sub

    ''' <summary>
    ''' Returns an empty string when no logger exists.
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' Signature used to marshal ParentEnable onto the parent form's thread through Invoke.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Write-only; the value is kept in myBoxDeleteOption, which defaults to E_Public.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            Me.myBoxDeleteOption = value
        End Set
    End Property

    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region
End Class
End Namespace
