' Runs a counter-write job against one device: it checks the device's current state, writes the
' edited track and user authentication data with their counters, and builds a result device for
' the caller. Execute is the entry point, and it calls WriteDeviceInfo for the session.
' WriteDeviceInfo connects, logs in, reads settings and holds a device lock. It checks the device
' for conflicts and saves an encrypted system backup. Only then does it rewrite boxes, tracks and
' users in a fixed order and re-read the device. The box-owner helpers and the renumbering helpers
' share the lock and auth keys and the request object from the base sequence. Progress and pause
' events, and the Parent form, tie the job to the UI.
Option Explicit On
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.BackupV34
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV34.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV34.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV34.Converter


Namespace SdkLibV34.ComSequence
    ''' <summary>
    ''' Sequence object driven through IComExecutable: the caller sets Parent and
    ''' DeviceManagementInfo, then calls Execute, then reads ExecuteResult, Device and the error
    ''' properties.
    ''' </summary>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable


        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Result handed back through the Device property. Execute starts it as a copy of the
        ''' target device and fills it in further only when the write succeeds.
        ''' </summary>
        Dim m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to CBackupDataFactory.SaveWithCryptoTo when the system backup file is
        ''' written.
        ''' </summary>
        Dim m_CryptoKey As String
        ''' <summary>デバイスタスク実行結果</summary>
        Dim m_ExecuteResult As Boolean
        ''' <summary>親Formコントロール</summary>
        Dim m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' Signature for ParentEnable, so that Control.Invoke can change the parent form's Enabled
        ''' state on the form's own thread.
        ''' </summary>
        Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        ''' <summary>PauseProgressイベントの定義</summary>
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>TakEndイベントの定義</summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>NextProgressイベントの定義</summary>
        Public Event NextProgress(ByVal Percent As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' Log and data folders go to the base sequence. The data folder is later the directory of
        ''' the backup file. The target device supplies both the edited data and the device-side
        ''' data.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' Runs the whole job and ends by raising TakEnd. Progress moves from 10 to 100, with
        ''' WriteDeviceInfo raising the steps in between. Success is read afterwards from
        ''' ExecuteResult.
        ''' </summary>
        Public Overloads Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run before the long blocking device session starts.
            Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target device, ExecuteResult stays False and the method returns before
            ' TakEnd is raised and before any result device is built.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                Return
            End If

            '結果更新
            m_ResultDevice = m_targetDevice.Copy()

            ' The error code is reset here, so any value left from an earlier run cannot leak into
            ' this one.
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' The "before" snapshot is the data held in DeviceDataB02, and the "after" snapshot is
            ' the edited DeviceData. WriteDeviceInfo later makes the after copy the target's
            ' DeviceData. It also compares the before copy's Authentication to detect a change on
            ' the device.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            ' デバイスへの書き込み実行
            Me.m_ExecuteResult = WriteDeviceInfo()
            ' Progress reaches 100 on both success and failure, before the result is examined.
            RaiseEvent NextProgress(100)
            ' On success, the result's B01 copy and DeviceData both start from the before
            ' snapshot. Authentication, Address and DeviceAdminSetting are then replaced with what
            ' WriteDeviceInfo re-read into the target's DeviceDataB02. DeviceDataB02 is then made
            ' a copy of that merged DeviceData, so both halves of the result agree.
            If Me.m_ExecuteResult Then
                'B01、DeviceData、DeviceDataB02を更新
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                '任意項目を、デバイスのメモリ上の状態に更新
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                '管理情報としてもらってきた情報を引き渡す
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                'デバイスから取得した基本情報を更新する
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()

            End If

            ' 進行状況更新Eventの発行
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Returns True only when every step succeeded; most failures set LastError and return
        ''' False. Only the steps inside the Try below get the unlock, logout and log close in
        ''' Finally; a failed login closes the log, a failed support-function read also logs out,
        ''' and a failed connect returns without them.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            Dim _IsTrackManagementOff As Boolean

            ' Stays empty until the backup path is built. The Finally block treats a non-empty
            ' path as a sign that a restore file may exist.
            Dim myBackupFullPath As String = ""
            ' The Finally block decides between the success and error log footers on this value
            ' alone.
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)
            'コネクト
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
            ' A failed connect returns at once, with no logout and no log close, because nothing
            ' is open yet.
            If Not Me.Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            'ログイン
            If Not Me.Login() Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.Close()
                Return False
            End If
            ' When non-zero, the value both switches the pause on and gives its length to
            ' Thread.Sleep.
            If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

            Dim _AuditLogStatus As EAuditLogStatus


            'DeviceAdminSetting取得
            If Not Me.GetDeviceInfo_SupportFunction() Then
                ' A failed read here happens before the Try, so the logout and log close are done
                ' by hand instead of in Finally.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If

            ' From this point on, every return runs the Finally block, which unlocks the device,
            ' logs out and closes the log.
            Try

                'デバイスロック(機器データ保存)
                If Not Me.EnterDeviceLock() Then
                    ' Even when the lock fails, Finally still calls ExitDeviceLock.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                '【Work Item:4213】Counter書き込み機能に監査ログ満杯現象が発生した場合に「必ず」監査ログを取得し、「満杯」の場合には警告/エラーを出す。
                '監査ログの状況を取得する
                If Not Me.GetAuditLogStatus(_AuditLogStatus) Then
                    ' A failed audit-log read reports the same code as a failed support-function
                    ' read.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                '状態が満杯の場合、転送処理を継続するか確認する
                If _AuditLogStatus = EAuditLogStatus.Full Then
                    ' A full audit log always stops the job. The UI is paused and the parent is
                    ' disabled around the modal error, and the result is recorded as a user
                    ' cancel. m_Parent must be set before Execute, or progressSuspend cannot
                    ' invoke on it.
                    Dim _cm As New CMessageBox
                    Me.progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    Me.progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf _AuditLogStatus = EAuditLogStatus.NearFull Then
                    Dim _cm As New CMessageBox
                    Me.progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Me.progressResume()
                End If

                RaiseEvent NextProgress(40)

                '設定変更前に各設定を取得する
                If Not Me.GetAdminDataCommon() Then Return False
                ' These reads return False without this method setting LastError, so the code
                ' stays whatever the called read left.
                If Not Me.GetAuthData() Then Return False

                '【Work Item:4536】PrivateBox情報が複数残っている場合、Box取得でNGとなります。
                If Not Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' The box read is sized by the device's maximum user box count from
                    ' DeviceDataB02, converted to Int32.
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
                '【Work Item:4236】AuthModeの変更判定を行う。不一致の場合はエラーとする。
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    ' Authentication in DeviceDataB02, as it stands after the reads above, must
                    ' still equal the copy taken in Execute. Any difference stops the job before
                    ' anything is written.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                'SecurityMode判定
                '【Work Item:1730】デバイスの状態チェック機能改修（不整合判定）
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    ' The edited data's security mode must equal the device's. A mismatch is a
                    ' conflict, and Finally logs ConflictData for it.
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                'MarketAreaチェック
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    ' Same rule for the market area: the edited and device-side values must be
                    ' equal.
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If


                '逆変換を行うためにシステムバックアップを作成
                RaiseEvent NextProgress(50)

                ' Colons in the host address are replaced because Windows file names cannot
                ' contain them. For example, "fe80::1" becomes "fe80__1" in the backup file name.
                myBackupFullPath = m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.System)
                ' The backup holds the target device as it stands, before DeviceData is switched
                ' to the after copy. It is written before any change, so a failed write can be
                ' undone from it.
                Dim oSystemBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.All)
                ' If the save fails the job stops. The path is already set by then, so Finally
                ' still records it as restore information.
                Dim bret As Boolean = CBackupDataFactory.SaveWithCryptoTo(oSystemBackupContainer, myBackupFullPath, m_CryptoKey)
                If bret = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                '書き込み先DeviceData更新
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                '***************************************
                '先に行う設定
                '***************************************
                RaiseEvent NextProgress(60)
                _IsTrackManagementOff = True    '後続処理でトラック管理機能が必要かどうかの判断に使用
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                    _IsTrackManagementOff = False
                End If

                'ボックスのOwnerをPublicに変更
                If Not Me.ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' Every Private and Group box is moved to Public first, so that users and
                    ' tracks can be deleted and renumbered while no box names them as owner.
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                Dim _IsSuccess As Boolean
                ' Authentication settings from the new DeviceData are written before users and
                ' tracks are deleted or registered.
                _IsSuccess = WriteAuthentication()
                If Not _IsSuccess Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If


                'UserAuth
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' Existing users are removed only when the new settings turn user
                    ' authentication on. The full set is then registered again below.
                    _IsSuccess = DeleteUserAll()
                    If Not _IsSuccess Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If

                End If

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' Existing tracks are removed only when the new settings turn track management
                    ' on.
                    _IsSuccess = DeleteTrackAll()
                    If Not _IsSuccess Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If

                End If

                ' Maps each old track ID to its new sequential ID. It is filled by renumberTrackID
                ' and read by updateLinkTrackID.
                Dim TrackIDLinkTable As New System.Collections.Hashtable()

                ' Renumbering must come before both the track registration and the user relinking.
                ' Users still carry old track IDs until updateLinkTrackID runs.
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, TrackIDLinkTable)
                _IsSuccess = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not _IsSuccess Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If


                'トラックカウンタ設定
                RaiseEvent NextProgress(70)
                ' Track counters use the renumbered IDs, which renumberTrackID also stamped into
                ' each TrackCounter.
                _IsSuccess = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not _IsSuccess Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                ' Users are relinked to the new track IDs before renumbering and registration.
                ' Otherwise they would point at IDs that no longer exist on the device.
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkTable)
                ' Auth numbers are rewritten as 1..n in list order, so registration and counters
                ' use the same numbering.
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                'ユーザー認証設定(Add)
                RaiseEvent NextProgress(90)
                ' Users are registered only after their track links and auth numbers have been
                ' rewritten.
                _IsSuccess = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not _IsSuccess Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                'ユーザー認証カウンタ設定
                _IsSuccess = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not _IsSuccess Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                'ユーザー認証データ設定
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    ' Per-user authentication data is written only when the device's
                    ' authentication method is exactly "BiometricAuth" or "CardAuth".
                    _IsSuccess = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not _IsSuccess Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                'ボックスのOwner変更（Private）
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                    ' With server authentication, the owner's server index is looked up by server
                    ' name. Boxes whose server is not in the list are left Public.
                    _IsSuccess = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    If Not _IsSuccess Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                Else
                    ' Without server authentication, every Private box goes back to its creating
                    ' user on server index 1.
                    _IsSuccess = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not _IsSuccess Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                '簡易トラック認証有り
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> UserAuth.CAuthSetting.ETrackModeSimple.None Then
                    'トラックでBox作成・転送を行う場合、Boxのownerをgroupにする必要あり
                    _IsSuccess = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' With simple track mode on, Group boxes are given back to their tracks after
                    ' the private reassignment.
                    If Not _IsSuccess Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                'Publicユーザーの権限を6に更新する
                _IsSuccess = WritePublicUser()
                ' A failed public-user write reports the same code as a failed authentication
                ' write.
                If Not _IsSuccess Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' The backup file is deleted only once every write has succeeded. On any earlier
                ' failure it stays behind as the restore source.
                RaiseEvent NextProgress(100)
                'バックアップファイル削除
                System.IO.File.Delete(myBackupFullPath)

                'デバイスからの情報再取得
                _IsSuccess = Me.GetAuthData()
                ' Authentication is re-read so that the result reflects what the device now holds,
                ' including the renumbered IDs.
                If Not _IsSuccess Then
                    Return False
                End If

                '更新後Authenticationを保存
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' Address data is re-read only when the management info marks the Address function
                ' as loaded.
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                    _IsSuccess = Me.GetAddressData()
                    If Not _IsSuccess Then
                        Return False
                    End If
                    '選択したアドレス帳情報に不要な名称を設定する
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' Both the abbreviation and the program-key collections go through the same
                    ' box-list update before the address is copied into the result.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    '更新後Addressを保存()
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                ' Admin data is refreshed only when the Admin function is loaded. It is not copied
                ' into the result here, although Execute does copy DeviceAdminSetting.
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Admin) Then
                    _IsSuccess = Me.GetAdminData()
                    If Not _IsSuccess Then
                        Return False
                    End If
                End If

                ' Reached only when every step has succeeded. An exception caught below ends the
                ' function with the default Boolean value, False.
                Return True
            Catch ex As Exception
                ' Requirement No.4220 SF.NETのコード解析による警告内容の修正 
            Finally
                ' Cleanup is wrapped in its own Try, so a failure while unlocking or logging out
                ' cannot escape from the Finally block.
                Try
                    ' Restore and conflict handling run only when a failure code is set.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then

                        ' A non-empty path enables the super-restore and stores only the file
                        ' name, not the full path.
                        If Not myBackupFullPath.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim info As New FileInfo(myBackupFullPath)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = info.Name
                        End If

                        ' Only the four conflict codes add a ConflictData log entry.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.log("ConflictData", False)

                        End Select

                    End If

                    ' The unlock always comes before the logout, with the configured pause after
                    ' each, and a status read in between.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    ' The footer reflects LastError only, so a failure that sets no code still
                    ' gets the success footer.
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As Exception
                    ' Requirement No.4220 SF.NETのコード解析による警告内容の修正 
                End Try
            End Try
        End Function

#Region "Boxの属性をPrivateに変更する"
        ''' <summary>
        ''' Gives each Private box back to its creating user, with server index 1 and track ID 1.
        ''' The loop stops at the first box the device does not acknowledge and keeps that fault.
        ''' Any exception makes the result False. Boxes of any other attribute are skipped.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As Device.Box.CUserBoxList, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
            Dim EPA_USER_ID As Integer = 0
            Dim RID_RESPONSE As Integer = 1000
            Dim result As Boolean = True
            Dim _UserIDStr As String
            Dim _MessageStr As String
            Dim _BoxInfo As Device.Box.CBoxInfo
            Try
                ' An empty box list sends nothing and returns True.
                For i As Integer = 0 To oUserBoxList.Count - 1
                    _BoxInfo = oUserBoxList(i)
                    If _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' The placeholders are the session's auth key, the lock key, the new owner
                        ' name and the box ID.
                        _MessageStr = ("<AppReqChangeUserBoxOwner>" & "<OperatorInfo>" & "<AuthKey>{0}</AuthKey>" & "</OperatorInfo>" & "<LockKey>{1}</LockKey>" & "<NewOwnerInfo>" & "<UserType>User</UserType>" & "<UserName>{2}</UserName>" & "<ServerIndex>1</ServerIndex>" & "<TrackID>1</TrackID>" & "</NewOwnerInfo>" & "<BoxInfo>" & "<BoxID>{3}</BoxID>" & "</BoxInfo>" & "</AppReqChangeUserBoxOwner>")
                        ' The creator's name is XML-escaped before it is put into the request, so
                        ' characters such as "&" or "<" keep the message valid.
                        _UserIDStr = String.Format(_MessageStr, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_BoxInfo.CreateInf.UserName), _BoxInfo.BoxID)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", _UserIDStr)
                        _MessageStr = m_Req.Request("AppReqChangeUserBoxOwner", EPA_USER_ID, RID_RESPONSE, _UserIDStr)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", _MessageStr)
                        m_Response = _MessageStr
                        ' The response is kept in m_Response and the fault in m_Fault, so the
                        ' caller can report the device's error details.
                        If Not CMessageUtility.IsAck(_MessageStr, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(_MessageStr, m_MessageNamespace)
                            result = False
                            MyClass.log("ChangeBoxTypeToPrivate", False, _BoxInfo.BoxID, _BoxInfo.CreateInf.UserName)
                            Exit For
                        Else
                            MyClass.log("ChangeBoxTypeToPrivate", True, _BoxInfo.BoxID, _BoxInfo.CreateInf.UserName)
                        End If
                    End If
                Next
            Catch ex As Exception
                result = False
                MyClass.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Variant for server authentication. It works like the overload above, but takes the
        ''' owner's server index from the authentication server list, matched on the box's server
        ''' name.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As Device.Box.CUserBoxList, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            Dim EPA_USER_ID As Integer = 0
            Dim RID_RESPONSE As Integer = 1000
            Dim result As Boolean = True
            Dim _ServerIndex As Short
            'ServerNameからServerIndexへの変換に使用する、Hash
            Dim _ServerNameIndexTable As New Hashtable
            Dim _UserIDStr As String
            Dim _MessageStr As String
            Dim _BoxInfo As Device.Box.CBoxInfo
            Dim _ServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo
            Try
                'ServerNameIndexのHahsをつくる
                For Each _ServerInfo In oAuthenticationServerInfoList
                    ' Only registered servers enter the table. If two entries share a name, the
                    ' later index wins.
                    If _ServerInfo.IsEntry = True Then
                        ' For example, a registered server "A" with index 2 maps "A" to 2. A
                        ' Private box on server "A" is then sent with ServerIndex 2.
                        _ServerNameIndexTable.Item(_ServerInfo.ServerName) = Convert.ToInt16(_ServerInfo.Index)
                    End If
                Next

                For i As Integer = 0 To oUserBoxList.Count - 1
                    _BoxInfo = oUserBoxList(i)
                    ' A box whose server name is not in the table is skipped, whatever its
                    ' attribute.
                    If _ServerNameIndexTable.Contains(_BoxInfo.ServerName) Then
                        _ServerIndex = Convert.ToInt16(_ServerNameIndexTable(_BoxInfo.ServerName))
                        If _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            _MessageStr = ("<AppReqChangeUserBoxOwner>" & "<OperatorInfo>" & "<AuthKey>{0}</AuthKey>" & "</OperatorInfo>" & "<LockKey>{1}</LockKey>" & "<NewOwnerInfo>" & "<UserType>User</UserType>" & "<UserName>{2}</UserName>" & "<ServerIndex>{3}</ServerIndex>" & "<TrackID>1</TrackID>" & "</NewOwnerInfo>" & "<BoxInfo>" & "<BoxID>{4}</BoxID>" & "</BoxInfo>" & "</AppReqChangeUserBoxOwner>")
                            _UserIDStr = String.Format(_MessageStr, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_BoxInfo.CreateInf.UserName), _ServerIndex.ToString, _BoxInfo.BoxID)
                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_In", _UserIDStr)
                            _MessageStr = m_Req.Request("AppReqChangeUserBoxOwner", EPA_USER_ID, RID_RESPONSE, _UserIDStr)
                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_Out", _MessageStr)
                            m_Response = _MessageStr
                            If Not CMessageUtility.IsAck(_MessageStr, m_MessageNamespace) Then
                                m_Fault = CMessageUtility.GetFault(_MessageStr, m_MessageNamespace)
                                result = False
                                MyClass.log("ChangeBoxTypeToPrivate", False, _BoxInfo.BoxID, _BoxInfo.CreateInf.UserName)
                                Exit For
                            Else
                                MyClass.log("ChangeBoxTypeToPrivate", True, _BoxInfo.BoxID, _BoxInfo.CreateInf.UserName)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                result = False
                MyClass.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return result
        End Function

#End Region


#Region "簡易トラックモードでBoxを作成するため、Boxの属性をGroupに変更する"
        ''' <summary>
        ''' 【Work Item:4017】簡易トラックモードでBoxを作成するため、Boxの属性をGroupに変更する
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            Dim EPA_USER_ID As Integer = 0
            Dim RID_RESPONSE As Integer = 1000
            Dim result As Boolean = True

            Dim _MessageStr As String
            Dim _UserIDStr As String
            Dim _BoxInfo As Device.Box.CBoxInfo
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    'デバイスは定義されてる46個しか取得してない
                    _BoxInfo = oUserBoxList(i)
                    ' Only Group boxes are changed. Each goes to an owner of type Track, and its
                    ' track ID serves as both the owner name and the TrackID.
                    If _BoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        _MessageStr = ("<AppReqChangeUserBoxOwner>" & "<OperatorInfo>" & "<AuthKey>{0}</AuthKey>" & "</OperatorInfo>" & "<LockKey>{1}</LockKey>" & "<NewOwnerInfo>" & "<UserType>Track</UserType>" & "<UserName>{2}</UserName>" & "<ServerIndex>1</ServerIndex>" & "<TrackID>{3}</TrackID>" & "</NewOwnerInfo>" & "<BoxInfo>" & "<BoxID>{4}</BoxID>" & "</BoxInfo>" & "</AppReqChangeUserBoxOwner>")
                        _UserIDStr = String.Format(_MessageStr, m_AuthKey, m_LockKey, _BoxInfo.TrackID, _BoxInfo.TrackID, _BoxInfo.BoxID)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", _UserIDStr)
                        _MessageStr = m_Req.Request("AppReqChangeUserBoxOwner", EPA_USER_ID, RID_RESPONSE, _UserIDStr)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", _MessageStr)
                        m_Response = _MessageStr
                        If Not CMessageUtility.IsAck(_MessageStr, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(_MessageStr, m_MessageNamespace)
                            result = False
                            MyClass.log("ChangeBoxTypeToPrivate_Group", False, _BoxInfo.BoxID, _BoxInfo.TrackID)
                            Exit For
                        Else
                            MyClass.log("ChangeBoxTypeToPrivate_Group", True, _BoxInfo.BoxID, _BoxInfo.TrackID)
                        End If
                    End If
                Next
            Catch ex As Exception
                result = False
                MyClass.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return result

        End Function
#End Region

#Region "Boxの属性をPublicに変更する"
        ''' <summary>
        ''' Moves every Group and Private box to the Public owner. The loop stops at the first box
        ''' the device does not acknowledge. Boxes with any other attribute are left as they are.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            Dim EPA_USER_ID As Integer = 0
            Dim RID_RESPONSE As Integer = 1000
            Dim result As Boolean = True
            Dim _MessageStr As String
            Dim _UserIDStr As String
            Dim _BoxInfo As Device.Box.CBoxInfo
            Dim _TrackID As String
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    'デバイスは定義されてる46個しか取得してない
                    _BoxInfo = oUserBoxList(i)
                    If _BoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' Private boxes are sent with track ID "1", and Group boxes keep their own
                        ' track ID.
                        If _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            _TrackID = "1"
                        Else
                            _TrackID = _BoxInfo.TrackID
                        End If
                        'Boxのオーナーをpublicに変更する
                        _MessageStr = ("<AppReqChangeUserBoxOwner>" & "<OperatorInfo>" & "<AuthKey>{0}</AuthKey>" & "</OperatorInfo>" & "<LockKey>{1}</LockKey>" & "<NewOwnerInfo>" & "<UserType>Public</UserType>" & "<UserName>Public</UserName>" & "<ServerIndex>1</ServerIndex>" & "<TrackID>{2}</TrackID>" & "</NewOwnerInfo>" & "<BoxInfo>" & "<BoxID>{3}</BoxID>" & "</BoxInfo>" & "</AppReqChangeUserBoxOwner>")
                        ' The owner name is the fixed text Public, so only the keys, the track ID
                        ' and the box ID vary.
                        _UserIDStr = String.Format(_MessageStr, m_AuthKey, m_LockKey, _TrackID, _BoxInfo.BoxID)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", _UserIDStr)
                        _MessageStr = m_Req.Request("AppReqChangeUserBoxOwner", EPA_USER_ID, RID_RESPONSE, _UserIDStr)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", _MessageStr)
                        m_Response = _MessageStr
                        If Not CMessageUtility.IsAck(_MessageStr, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(_MessageStr, m_MessageNamespace)
                            result = False
                            MyClass.log("ChangeBoxTypeToPublic", False, _BoxInfo.BoxID, "Public")
                            Exit For
                        Else
                            MyClass.log("ChangeBoxTypeToPublic", True, _BoxInfo.BoxID, "Public")
                        End If
                    End If

                Next
            Catch ex As Exception
                result = False
                MyClass.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return result
        End Function
#End Region

#Region "TrackIDを順番にする"
        ''' <summary>
        ''' Rewrites track IDs as 1..n in list order, in both the setting and the counter, and marks
        ''' each track Modified. It also records old-to-new pairs: IDs "5","9" become "1","2", with
        ''' "5"→"1" and "9"→"2". If an old ID appears twice, the later mapping overwrites the
        ''' earlier one.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As Device.UserAuth.CTrackInfoCollection, ByVal oTrackIDLinkTable As Collections.Hashtable)
            Dim _TrackID As String
            Dim _BeforeTrackID As String
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                _BeforeTrackID = oTrackInfoCollection(i).TrackSetting.TrackID
                _TrackID = (i + 1).ToString
                oTrackInfoCollection(i).TrackSetting.TrackID = _TrackID
                oTrackInfoCollection(i).TrackCounter.TrackID = _TrackID
                oTrackInfoCollection(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable.Item(_BeforeTrackID) = _TrackID
            Next

        End Sub
#End Region


#Region "紐付先TrackIDを更新する"
        ''' <summary>
        ''' Replaces each user's linked track ID with its new value from the table. With the map
        ''' above, a user on "9" moves to "2". Users with a Nothing or empty ID, or with an ID that
        ''' is not in the table, keep their value.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal oLinkHash As Collections.Hashtable)

            Dim _TargetTrackID As String
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                _TargetTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID
                If _TargetTrackID IsNot Nothing AndAlso Not _TargetTrackID.Equals("") Then
                    If oLinkHash.ContainsKey(_TargetTrackID) Then
                        oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(_TargetTrackID))
                    End If
                End If
            Next

        End Sub
#End Region

#Region "AuthNoを順番にする"
        ''' <summary>
        ''' Gives users sequential auth numbers from 1, in both the setting and the counter, and
        ''' marks each user Modified so that it is written again.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection)
            Dim _AuthNo As String
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                _AuthNo = (i + 1).ToString
                oUserInfoCollection(i).AuthUserSetting.AuthNo = _AuthNo
                oUserInfoCollection(i).AuthCounter.AuthNo = _AuthNo
                oUserInfoCollection(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub
#End Region

        ''' <summary>デバイスタスク実行結果</summary>
        ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
        ''' <summary>結果更新</summary>
        Public Property Device() As DataObjectV34.CDevice Implements IComExecutable.Device
            Get
                ' Before Execute has run, this returns whatever was assigned through the setter,
                ' or Nothing.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV34.CDevice)
                m_ResultDevice = Value
            End Set
        End Property
        ''' <summary>親Formコントロール</summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>進行管理情報を実行する為の情報</summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>最後に発生したOpenAPIエラーのErrorコード</summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Reads the fault code kept from the last response the device did not acknowledge.
                ' Unlike LastOpenAPIErrorDetail, this property does not check m_Fault for Nothing.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = Value
            End Set
        End Property
        ''' <summary>最後に発生したこのライブラリ内部のエラーコード（OpenAPI以外）</summary>
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Empty text when no fault has been recorded.
                If m_Fault Is Nothing Then Return ""
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property


        'isLoadFromDevice(Enable)
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

            ' True when any one of the Admin, Address or UserAuth functions is set to load from
            ' the device, checked in that order.
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Admin) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.UserAuth) Then Return True
            Return False
        End Function

        'isLoadFromDevice(Enable)
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                          ByVal _Function As CEnumDefine.EFunction) As Boolean

            ' A function counts only when its load config has DoLoad set and its load option is
            ' Dev.
            Dim _LoadConfig As DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = CEnumDefine.ELoadOption.Dev Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Raises the pause event before disabling the parent form, and progressResume undoes the
        ''' two in reverse order. Invoke runs ParentEnable on the form's thread and waits for it.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>ログファイル名</summary>
        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Empty text when no logger exists.
                If (myLogger Is Nothing) Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Target of the Invoke calls. It toggles the whole parent form so that the user cannot act
        ''' on it while a dialog is up.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

    End Class
End Namespace
