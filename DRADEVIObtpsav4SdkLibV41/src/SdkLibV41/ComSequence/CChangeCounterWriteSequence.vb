' Runs a counter-range change on one device and rebuilds its user authentication from an edited
' copy of the device data. Execute snapshots the as-read data (DeviceDataB02) and the edited data
' (DeviceData), calls WriteDeviceInfo, and on success assembles m_ResultDevice, which the Device
' property exposes. WriteDeviceInfo connects, logs in, locks the device, checks the audit log,
' re-reads admin, authentication and box data, and stops if authentication changed or if the
' security or market-area settings differ between the as-read and edited data. It then saves an
' encrypted backup, moves owned boxes to Public, rewrites authentication, deletes and re-registers
' renumbered tracks and users with their counters, and returns boxes to Private or Group owners.
' Progress is reported through NextProgress, and a Finally block unlocks, logs out and closes the
' log.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence
Imports DRADEVIO.bt.psa.v4.BackupV41
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV41.ComSequence
    ''' <summary>
    ''' Implements IComExecutable so a caller can run the sequence, follow progress and pause
    ''' events, and read the result device and error details through the interface members.
    ''' </summary>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Starts as a copy of the target device in Execute; after a successful write it holds the
        ''' merged result that the Device property returns.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key handed to CBackupDataFactory.SaveWithCryptoTo when the pre-write backup file is
        ''' saved.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Outcome of the last WriteDeviceInfo run as set by Execute, read through ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner form for the audit-log dialogs; progressSuspend and progressResume disable and
        ''' re-enable it through Invoke, so it must be assigned before Execute reaches a full or
        ''' near-full audit log.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' Signature matching ParentEnable so it can be passed to Form.Invoke and run on the form's
        ''' UI thread.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        ''' <summary>
        ''' Raised with False while a dialog waits for the user and with True when the sequence
        ''' resumes.
        ''' </summary>
        Public Event PauseProgress(ByVal bContinue As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised at the end of Execute whether the write succeeded or not, so handlers should
        ''' check ExecuteResult and LastErrorInfo afterwards.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Stores only the crypto key and the target device; DeviceManagementInfo and Parent are
        ''' assigned through their properties, and WriteDeviceInfo reads both.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub

        Public Sub Execute() Implements DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.IComExecutable.Execute
            ' Lets the UI message queue drain before the long-running device communication starts.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            If m_targetDevice Is Nothing Then Me.m_ExecuteResult = False
            ' The result begins as a full copy of the target, so when the write fails Device still
            ' returns data from this copy rather than Nothing.
            Me.m_ResultDevice = Me.m_targetDevice.Copy
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' Two snapshots are taken before any communication: m_BeforeDeviceData from
            ' DeviceDataB02, which WriteDeviceInfo compares the re-read authentication against,
            ' and m_AfterDeviceData from the edited DeviceData, which is what gets written to the
            ' device.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy
            Me.m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)

            ' On success the result keeps the DeviceDataB02 snapshot as DeviceDataB01 and as the
            ' base of DeviceData, then overlays the Authentication, Address and DeviceAdminSetting
            ' sections taken from the target's DeviceDataB02 after the write, plus the admin
            ' device info.
            If Me.m_ExecuteResult Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy

                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                ' 2014/2/17 Add
                m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                ' Replaces the result's whole DeviceDataB02 with a copy of the merged DeviceData,
                ' so it supersedes the Authentication and Address sections that WriteDeviceInfo
                ' assigned to m_ResultDevice.DeviceDataB02.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If
            RaiseEvent TakEnd()
        End Sub

        'Device書き込み処理を実行する
        Public Function WriteDeviceInfo() As Boolean
            ' Stays empty until the backup path is built; the Finally block uses a non-empty name
            ' to record the backup file for restore when the run fails. The function returns True
            ' only when every step succeeds; each failing step sets LastError (most of them) and
            ' returns False.
            Dim strbackupFileName As String = ""
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
            ' Connect and Login failures return before the Try block, so the Finally cleanup
            ' (unlock, logout, log footer, closing the logger) does not run for these two paths.
            If Me.Connect(m_DeviceManagementInfo) = False Then
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)

            If Me.Login() = False Then
                Me.LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' AFTER_LOGIN_WAIT is used directly as the condition, so any nonzero value both
            ' enables the pause and is the length passed to Thread.Sleep.
            If Me.AFTER_LOGIN_WAIT Then
                System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If

            ' Every Return inside this Try runs the Finally block below, so the lock taken next is
            ' released on each later failure path as well as on success.
            Try
                'SupportFunction取得
                If Me.GetDeviceInfo_SupportFunction() = False Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' The device stays locked for the rest of the sequence; ExitDeviceLock in the
                ' Finally block releases it.
                If Me.EnterDeviceLock() = False Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                'ログフル・ニアフルチェック
                Dim LogStatus As EAuditLogStatus
                If Me.GetAuditLogStatus(LogStatus) = False Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full audit log stops the run after an error dialog; a near-full log asks the
                ' user and continues only on Yes. Both refusals are reported as USER_CANCEL.
                If LogStatus = EAuditLogStatus.Full Then
                    Dim _message_Eror As New CMessageBox
                    Me.progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf LogStatus = EAuditLogStatus.NearFull Then
                    Dim _message As New CMessageBox
                    ' Disables the parent form and pauses progress while the Yes/No warning is
                    ' shown; both answers resume before the function returns or continues.
                    Me.progressSuspend()
                    Dim _selected As DialogResult = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If _selected = DialogResult.No Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        Me.progressResume()
                    End If
                End If

                RaiseEvent NextProgress(40)

                '共通AdminData情報リスト取得
                If Me.GetAdminDataCommon() = False Then
                    Return False
                End If

                '認証情報取得
                If Me.GetAuthData() = False Then
                    Return False
                End If

                'ボックス情報取得
                If Me.GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    ' Boxes are read up to the user MaxNumberOfBox from the DeviceDataB02 box
                    ' configuration, converted to Int32; the resulting UserBoxList is the list
                    ' every box-owner step below walks.
                    Me.LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If

                ' ***** 5/31 Add start 認証モード確認
                If m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) = False Then
                    ' The authentication in DeviceDataB02 after the reads above must still equal
                    ' the Execute snapshot; any difference is treated as a conflicting change and
                    ' nothing is written to the device.
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' ***** 6/1 Add start セキュリティ確認
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals( _
                    Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) = False Then
                    ' Security settings here and market area below must match between
                    ' DeviceDataB02 and the edited DeviceData, because the write uses the edited
                    ' data. Each of these conflict codes is logged as ConflictData in the Finally
                    ' block.
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
                ' ***** 6/1 Add end

                ' ***** 6/5 Add start マーケットエリア確認
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals( _
                    Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                ' ***** 6/5 Add end
                RaiseEvent NextProgress(50)

                ' 書き込み前にバックアップ
                strbackupFileName = m_DataFolder & Path.DirectorySeparatorChar & _
                                    CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.ChangeCounterRangeWizard)
                ' 共通バックアップデータ作成

                ' ADD 2014/2/5 Start
                '  バックアップは、本来の書き込み書き込み前ではなく、書き込み後機器情報で取得するように変更
                Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer _
                   (CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.ChangeCounterRangeWizard)
                ' ADD 2014/2/5 End

                ' バックアップ実行
                Dim _isbackupDone As Boolean = CBackupDataFactory.SaveWithCryptoTo(backupContainer, strbackupFileName, Me.m_CryptoKey)
                ' The backup path is the data folder plus a name from CBackupConst built from the
                ' host address with every ':' replaced by '_', so host fe80::1 contributes
                ' fe80__1. The container is built from m_targetDevice before DeviceData is reset
                ' below, and a failed save stops the run before any device write.
                If _isbackupDone = False Then
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' From here on DeviceData is the edited snapshot captured in Execute, so
                ' everything written below comes from it even if DeviceData was changed after
                ' Execute took the snapshot.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)
                Dim _Result1 As Boolean

                ' 4/17 Change start
                ' 認証情報がサーバの場合は、Boxのオーナー切替は不要であるので、処理をスキップする。
                _Result1 = True
                If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
                    ' サーバの場合、後段の処理もsキップさせる
                    _Result1 = False
                End If
                ' All Private and Group boxes are handed to the Public owner before users and
                ' tracks are deleted and re-registered; they receive Private or Group owners again
                ' only after the new users and tracks exist on the device.
                If Me.ChangeBoxTypeToPublic(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                    Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If
                ' 4/17 Change End

                _Result1 = Me.WriteAuthentication()
                If _Result1 = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Deletion follows the edited auth setting: all users are removed only when user
                ' authentication is on there, and all tracks only when track management is on.
                If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    Dim _Result2 As Boolean = Me.DeleteUserAll()
                    If _Result2 = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    Dim _Result2 As Boolean = Me.DeleteTrackAll()
                    If _Result2 = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Maps each old track ID to its new sequential ID; renumberTrackID fills it and
                ' updateLinkTrackID reads it, so both calls must use this same table and keep this
                ' order.
                Dim linkeHash As New Hashtable

                ' Tracks are renumbered before registration so the device receives IDs 1 to n in
                ' collection order.
                Me.renumberTrackID(Me.m_targetDevice.DeviceData.Authentication.TrackCollection, linkeHash)
                _Result1 = Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                If _Result1 = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(70)
                ' Track counters are written after the tracks are registered and use the same
                ' renumbered IDs.
                _Result1 = Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                If _Result1 = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                ' Users' track references are rewritten through the table before the users are
                ' renumbered and registered, so each user still points at the same track under its
                ' new ID.
                Me.updateLinkTrackID(Me.m_targetDevice.DeviceData.Authentication.UserCollection, linkeHash)
                Me.renumberAuthNo(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                RaiseEvent NextProgress(90)
                _Result1 = Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If _Result1 = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' User counters are written after registration, keyed by the AuthNo values just
                ' reassigned by renumberAuthNo.
                _Result1 = Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                If _Result1 = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' C-6100対応 認証デバイスがBiometric及びカード認証の場合
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse _
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    '■ 生体認証情報   2010/03/10
                    ' 3/10 生体認証情報登録
                    _Result1 = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    ' Biometric or card data is written only when the DeviceDataB02 device auth
                    ' method equals BiometricAuth or CardAuth; other methods skip this step.
                    If _Result1 = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                ' Server authentication uses the overload that resolves each box's server index
                ' from its server name; every other mode sends ServerIndex 1 for each Private box.
                If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    _Result1 = Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    If _Result1 = False Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                Else
                    _Result1 = Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                    If _Result1 = False Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If


                ' シンプル認証の場合は、Trackモードをグループに変更しない
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    ' Group ownership is restored only when the edited simple track mode is not
                    ' None.
                    _Result1 = Me.ChangeBoxTypeToGroup(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If _Result1 = False Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                ' 4/17 Change start パブリックユーザのデータ書き込み
                _Result1 = Me.WritePublicUser()
                If _Result1 = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' 4/17 Change End

                RaiseEvent NextProgress(100)

                ' The backup file is deleted only after every write step has succeeded; on each
                ' failure path reached inside the Try it stays in the data folder and is recorded
                ' for restore in the Finally block.
                File.Delete(strbackupFileName)

                ' Re-reads authentication from the device so the result reflects what the device
                ' actually stored rather than the edited copy.
                _Result1 = Me.GetAuthData()
                If _Result1 = False Then
                    Return False
                End If
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                ' Address and admin data are re-read only for functions enabled in the management
                ' info; box names in the abbreviation and program-key entries are refreshed from
                ' the current box list before the address is copied into the result.
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True Then
                    _Result1 = Me.GetAddressData()
                    If _Result1 = False Then
                        Return False
                    End If
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                ' 2014/2/17 Add Start
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AdminData) = True Then
                    _Result1 = Me.GetAdminData()
                    If _Result1 = False Then
                        Return False
                    End If
                End If
                ' 2014/2/17 Add End

                Return True

            Catch ex As Exception
            Finally
                Try
                    ' On failure, a non-empty backup name enables SuperRestoreInfo and stores the
                    ' file's name without its folder; the file itself is left where it was saved.
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        If strbackupFileName.Equals("") = False Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim work As New IO.FileInfo(strbackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = work.Name
                            ' 2014/2/5
                            ' バックアップファイルは残す
                        End If
                        ' Only the four conflict codes get a ConflictData log entry; every other
                        ' error code falls through to the empty Case Else.
                        Select Case Me.LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA        '3/27 Add
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                        End Select
                    End If

                    ' Cleanup order: release the lock, wait, read device status, log out, wait
                    ' again, then write the success or error footer and close the log. The inner
                    ' Try keeps an exception here from escaping the Finally block.
                    Me.ExitDeviceLock()

                    If Me.AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    Me.GetDeviceStatus()
                    Me.Logout()

                    If Me.AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    ' The footer depends only on LastError, so a step that returns False without
                    ' setting LastError still gets the success footer.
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

        'User Authentication関連の処理------------------------------------------------------------
        ''' <summary>
        ''' ボックスオーナー切り替え(Private)
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                                  ByVal oUserInfoCollection As CUserInfoCollection _
                                                  ) As Boolean
            ' Gives each box whose attribute is Private back to a User owner named by the box's
            ' CreateInf.UserName, with ServerIndex 1 and TrackID 1, one AppReqChangeUserBoxOwner
            ' request per box. The user name is XML-escaped before it goes into the request. A
            ' non-ack stores the fault and either moves to the next box when CanContinueBoxChange
            ' is set or returns False at once; an exception also returns False. An empty list, or
            ' one without Private boxes, returns True without sending a request.
            Dim strCmd As String                'リクエストメッセージ格納
            Dim strRet As String                'レスポンスメッセージ格納
            Dim _index As Integer           'ボックスリストインデックス
            Dim _timeout As Integer = 0      'リクエスト通信用パラメータ
            Dim _interval As Integer = 1000  'リクエスト通信用パラメータ

            ChangeBoxTypeToPrivate = True

            Try
                Dim _UserBoxart As CBoxInfo

                For _index = 0 To oUserBoxList.Count - 1
                    _UserBoxart = oUserBoxList(_index)
                    If _UserBoxart.ComInf.BoxAttribute.Attribute = "Private" Then
                        strCmd = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                "<OperatorInfo>" & _
                                                 "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                 "<LockKey>{1}</LockKey>" & _
                                                 "<NewOwnerInfo>" & _
                                                  "<UserType>User</UserType>" & _
                                                   "<UserName>{2}</UserName>" & _
                                                   "<ServerIndex>1</ServerIndex>" & _
                                                   "<TrackID>1</TrackID>" & _
                                                 "</NewOwnerInfo>" & _
                                                 "<BoxInfo>" & _
                                                  "<BoxID>{3}</BoxID>" & _
                                                 "</BoxInfo>" & _
                                                "</AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, System.Security.SecurityElement.Escape(_UserBoxart.CreateInf.UserName), _UserBoxart.BoxID)

                        ' Both the request and the response go to the XML log, and the latest
                        ' response is kept in m_Response.
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", strCmd)
                        strRet = Me.m_Req.Request("AppReqChangeUserBoxOwner", _timeout, _interval, strCmd)
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", strRet)
                        Me.m_Response = strRet

                        If CMessageUtility.IsAck(strRet, m_MessageNamespace) = False Then
                            Me.m_fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)

                            Me.log("ChangeBoxTypeToPrivate", False, _UserBoxart.BoxID, _UserBoxart.CreateInf.UserName)

                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            ChangeBoxTypeToPrivate = False
                            Exit Function
                        Else
                            Me.log("ChangeBoxTypeToPrivate", True, _UserBoxart.BoxID, _UserBoxart.CreateInf.UserName)

                        End If
                    End If
                Next _index
            Catch ex As Exception
                ChangeBoxTypeToPrivate = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")

            End Try
        End Function


        ''' <summary>
        ''' Works like the other overload but takes each box's ServerIndex from its ServerName. Only
        ''' servers with IsEntry set are mapped, and a box whose server is not mapped gets no
        ''' request and keeps its current owner. Example: server A with Index 2 registered and
        ''' server B not registered: a Private box on A is sent with ServerIndex 2, while a Private
        ''' box on B is skipped.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                                  ByVal oUserInfoCollection As CUserInfoCollection, _
                                                  ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim strCmd As String                'リクエストメッセージ格納
            Dim strRet As String                'レスポンスメッセージ格納
            Dim _index As Integer           'ボックスリストインデックス
            Dim _timeout As Integer = 0      'リクエスト通信用パラメータ
            Dim _interval As Integer = 1000  'リクエスト通信用パラメータ

            ChangeBoxTypeToPrivate = True

            Try
                'サーバインデックス取得
                Dim _server As CAuthenticationServerInfo
                ' Maps server name to Int16 index; a repeated name keeps the last index seen, and
                ' an index that does not fit Int16 makes Convert.ToInt16 throw, which the Catch
                ' turns into False.
                Dim _serverlink As New Hashtable
                Dim _serverindex As Int16
                For Each _server In oAuthenticationServerInfoList
                    If _server.IsEntry = True Then
                        _serverlink(_server.ServerName) = Convert.ToInt16(_server.Index)
                    End If
                Next

                Dim _UserBoxart As CBoxInfo


                For _index = 0 To oUserBoxList.Count - 1
                    _UserBoxart = oUserBoxList(_index)
                    If _serverlink.Contains(_UserBoxart.ServerName) = True Then
                        _serverindex = Convert.ToInt16(_serverlink(_UserBoxart.ServerName))
                        If _UserBoxart.ComInf.BoxAttribute.Attribute = "Private" Then
                            strCmd = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                    "<OperatorInfo>" & _
                                                     "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>" & _
                                                     "<NewOwnerInfo>" & _
                                                      "<UserType>User</UserType>" & _
                                                       "<UserName>{2}</UserName>" & _
                                                       "<ServerIndex>{3}</ServerIndex>" & _
                                                       "<TrackID>1</TrackID>" & _
                                                     "</NewOwnerInfo>" & _
                                                     "<BoxInfo>" & _
                                                      "<BoxID>{4}</BoxID>" & _
                                                     "</BoxInfo>" & _
                                                    "</AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, System.Security.SecurityElement.Escape(_UserBoxart.CreateInf.UserName), _serverindex.ToString, _UserBoxart.BoxID)


                            Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_In", strCmd)
                            strRet = Me.m_Req.Request("AppReqChangeUserBoxOwner", _timeout, _interval, strCmd)
                            Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_Out", strRet)
                            Me.m_Response = strRet

                            If CMessageUtility.IsAck(strRet, m_MessageNamespace) = False Then
                                Me.m_fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)

                                Me.log("ChangeBoxTypeToPrivate", False, _UserBoxart.BoxID, _UserBoxart.CreateInf.UserName)

                                If CanContinueBoxChange Then
                                    Continue For
                                End If
                                ChangeBoxTypeToPrivate = False
                                Exit Function
                            Else
                                Me.log("ChangeBoxTypeToPrivate", True, _UserBoxart.BoxID, _UserBoxart.CreateInf.UserName)

                            End If
                        End If
                    End If
                Next _index

            Catch ex As Exception
                ChangeBoxTypeToPrivate = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")

            End Try
        End Function

        ''' <summary>
        ''' ボックスオーナー切り替え（グループ）
        ''' </summary>
        ''' <param name="oUserBoxList">UserBox情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList _
                                                ) As Boolean
            ' Sends a Track-type owner for each box whose attribute is Group, using the box's
            ' TrackID as both user name and track ID, with ServerIndex 1. Failure handling matches
            ' ChangeBoxTypeToPrivate, including skipping ahead when CanContinueBoxChange is set,
            ' and log entries use the name ChangeBoxTypeToPrivate_Group.
            Dim strCmd As String                'リクエストメッセージ格納
            Dim strRet As String                'レスポンスメッセージ格納
            Dim _index As Integer           'ボックスリストインデックス
            Dim _timeout As Integer = 0      'リクエスト通信用パラメータ
            Dim _interval As Integer = 1000  'リクエスト通信用パラメータ

            ChangeBoxTypeToGroup = True
            Try
                Dim _UserBoxart As CBoxInfo

                For _index = 0 To oUserBoxList.Count - 1
                    _UserBoxart = oUserBoxList(_index)
                    If _UserBoxart.ComInf.BoxAttribute.Attribute = "Group" Then
                        strCmd = String.Format("<AppReqChangeUserBoxOwner>" & _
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
                                                "</AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, _UserBoxart.TrackID, _UserBoxart.TrackID, _UserBoxart.BoxID)

                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", strCmd)
                        strRet = Me.m_Req.Request("AppReqChangeUserBoxOwner", _timeout, _interval, strCmd)
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", strRet)
                        Me.m_Response = strRet

                        If CMessageUtility.IsAck(strRet, m_MessageNamespace) = False Then
                            Me.m_fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)

                            Me.log("ChangeBoxTypeToPrivate_Group", False, _UserBoxart.BoxID, _UserBoxart.TrackID)

                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            ChangeBoxTypeToGroup = False
                            Exit Function
                        Else
                            Me.log("ChangeBoxTypeToPrivate_Group", True, _UserBoxart.BoxID, _UserBoxart.TrackID)

                        End If
                    End If
                Next _index
            Catch ex As Exception
                ChangeBoxTypeToGroup = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")

            End Try
        End Function


        ''' <summary>
        ''' ボックスオーナー切り替え（パブリック）
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList _
                                              ) As Boolean
            ' Moves each Group or Private box to the Public owner (user type and user name Public,
            ' ServerIndex 1). Private boxes send TrackID 1 and Group boxes keep their own TrackID,
            ' so a Group box with TrackID 4 sends 4. Boxes with any other attribute are left
            ' alone, and failure handling matches the other owner-change functions.
            Dim strCmd As String                'リクエストメッセージ格納
            Dim strRet As String                'レスポンスメッセージ格納
            Dim _index As Integer           'ボックスリストインデックス
            Dim _timeout As Integer = 0      'リクエスト通信用パラメータ
            Dim _interval As Integer = 1000  'リクエスト通信用パラメータ

            ChangeBoxTypeToPublic = True

            Try
                Dim _UserBoxart As CBoxInfo

                For _index = 0 To oUserBoxList.Count - 1
                    _UserBoxart = oUserBoxList(_index)
                    If _UserBoxart.ComInf.BoxAttribute.Attribute = "Group" Or _
                        _UserBoxart.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' プライベートの場合のTrackIDは1
                        Dim _TrackID As String
                        If _UserBoxart.ComInf.BoxAttribute.Attribute = "Private" Then
                            _TrackID = "1"
                        Else
                            _TrackID = _UserBoxart.TrackID
                        End If
                        strCmd = String.Format("<AppReqChangeUserBoxOwner>" & _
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
                                                "</AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, _TrackID, _UserBoxart.BoxID)

                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", strCmd)
                        strRet = Me.m_Req.Request("AppReqChangeUserBoxOwner", _timeout, _interval, strCmd)
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", strRet)
                        Me.m_Response = strRet

                        If CMessageUtility.IsAck(strRet, m_MessageNamespace) = False Then
                            Me.m_fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)

                            Me.log("ChangeBoxTypeToPublic", False, _UserBoxart.BoxID, "Public")

                            If CanContinueBoxChange Then
                                Continue For
                            End If
                            ChangeBoxTypeToPublic = False
                            Exit Function
                        Else
                            Me.log("ChangeBoxTypeToPublic", True, _UserBoxart.BoxID, "Public")

                        End If
                    End If
                Next _index
            Catch ex As Exception
                ChangeBoxTypeToPublic = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")

            End Try
        End Function


        ''' <summary>
        ''' シンプル認証：トラックのNoを再設定する
        ''' </summary>
        ''' <param name="oTrackInfoCollection"></param>
        ''' <param name="oTrackIDLinkTable"></param>
        ''' <remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            ' Gives tracks the IDs 1 to n in collection order on both the setting and the counter,
            ' marks each one Modified, and records old ID to new ID in the table. Example: tracks
            ' 5, 9 and 12 become 1, 2 and 3, and the table maps 5 to 1, 9 to 2 and 12 to 3. If two
            ' tracks share an old ID, only the later mapping survives; an empty collection changes
            ' nothing.
            Dim _index As Integer
            Dim _beforeNo As String
            For _index = 0 To oTrackInfoCollection.Count - 1
                _beforeNo = oTrackInfoCollection(_index).TrackSetting.TrackID
                Dim _afterNo As String = (_index + 1).ToString()   '0....なのでインデックス+１がトラックのNo
                oTrackInfoCollection(_index).TrackSetting.TrackID = _afterNo
                oTrackInfoCollection(_index).TrackCounter.TrackID = _afterNo
                oTrackInfoCollection(_index).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(_beforeNo) = _afterNo

            Next _index

        End Sub

        ''' <summary>
        ''' ユーザー情報に含まれるTrackIDを更新する
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash"></param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Rewrites a user's TrackID only when it is non-empty and found in the table; all
            ' other users keep theirs. With the table from the renumberTrackID example, a user on
            ' track 9 moves to 2, while a user on track 7 keeps 7.
            Dim _index As Integer
            Dim _beforeID As String
            For _index = 0 To oUserInfoCollection.Count - 1

                _beforeID = oUserInfoCollection(_index).AuthUserSetting.TrackID
                If _beforeID IsNot Nothing AndAlso _beforeID.Equals("") = False AndAlso oLinkHash.ContainsKey(_beforeID) Then
                    oUserInfoCollection(_index).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(_beforeID))
                End If
            Next _index
        End Sub

        ''' <summary>
        ''' AuthNoの再設定
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <remarks></remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            ' Sets AuthNo to 1 to n in collection order on both the user setting and its counter
            ' and marks each user Modified, so the first user becomes 1 whatever its old number
            ' was.
            Dim _index As Integer
            For _index = 0 To oUserInfoCollection.Count - 1
                Dim _afterNo As String = (_index + 1).ToString   '0....なのでインデックス+１がトラックのNo

                oUserInfoCollection(_index).AuthUserSetting.AuthNo = _afterNo
                oUserInfoCollection(_index).AuthCounter.AuthNo = _afterNo
                oUserInfoCollection(_index).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Next _index
        End Sub

        ''' <summary>
        ''' Returns m_ResultDevice, which Execute fills; before Execute it holds whatever was last
        ''' assigned through this setter, or Nothing.
        ''' </summary>
        Public Property Device() As DataObjectV41.CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV41.CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' False until Execute has run and WriteDeviceInfo has returned True.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        Public Property DeviceManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' VB names are case-insensitive, so m_Fault here and the m_fault set by the owner-change
        ''' functions are the same field. The getter converts the fault code string with CInt, so it
        ''' relies on a fault having been recorded with a numeric code.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(Me.m_Fault.faultcode)  '変更2013/2/5 Fault-->m_Fault
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = CStr(value)   '変更2013/2/5 Fault-->m_Fault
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
        ''' Returns an empty string until a fault has been recorded; after that it returns the fault
        ''' string of the last non-ack response.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If m_fault Is Nothing Then '変更2013/2/5 Fault-->m_Fault
                    Return ""
                Else
                    Return Me.m_fault.faultstring '変更2013/2/5 Fault-->m_Fault
                End If
            End Get
            Set(ByVal Value As String)
                Me.m_fault.faultstring = Value    '変更2013/2/5 Fault-->m_Fault
            End Set
        End Property

        ''' <summary>
        ''' Carries the percentages 10 to 100 from Execute and WriteDeviceInfo; on a successful run
        ''' 100 is raised once near the end of WriteDeviceInfo and again by Execute.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when AdminData, CounterData or Address is configured to load from the device,
        ''' checked in that order and stopping at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AdminData) = True Then
                Return True
            End If
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.CounterData) = True Then
                Return True
            End If
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address) = True Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Looks up the load configuration for one function and returns True only when it is
        ''' enabled (DoLoad) and its load option is FromDevice.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim _LoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _LoadConfig.DoLoad = True AndAlso _LoadConfig.LoadOption = CEnumDefine.ELoadOption.FromDevice Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Raises PauseProgress(False) first and then disables the parent through Invoke on its UI
        ''' thread; progressResume does the same steps in reverse order.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Dim newDelegate As New EnablerDelegate(AddressOf Me.ParentEnable)
            Me.m_Parent.Invoke(newDelegate, New Object() {False})
        End Sub

        Private Sub progressResume()
            Dim newDelegate As New EnablerDelegate(AddressOf Me.ParentEnable)
            Me.m_Parent.Invoke(newDelegate, New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub
        ''' <summary>
        ''' Empty string when no logger exists; otherwise the file name of the current log.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Called through Invoke from progressSuspend and progressResume, so Enabled is changed on
        ''' the form's own thread rather than the thread running the sequence.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice
    End Class
End Namespace
