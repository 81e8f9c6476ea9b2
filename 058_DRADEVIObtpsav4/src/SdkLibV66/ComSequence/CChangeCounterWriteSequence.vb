' Rewrites a device's authentication data and counters over the device SDK in one locked session,
' taking an encrypted backup first. Execute snapshots the target device's DeviceDataB02 and
' DeviceData, runs WriteDeviceInfo, and on success builds the result device that the Device
' property returns from those snapshots and the data read back. WriteDeviceInfo connects, logs in,
' locks the device, checks the audit log and looks for conflicting changes, and saves the backup.
' It then moves private and group boxes to public ownership, deletes and re-registers tracks and
' users under renumbered IDs, restores box owners and re-reads device data. Its Finally block
' records the backup file for restore on error, then unlocks, logs out and closes the logger;
' progress and completion go out through the IComExecutable events.
Imports DRADEVIO.bt.psa.v4.ErrorV66
Imports DRADEVIO.bt.psa.v4.SdkLibV66.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.SdkLibV66.Gui.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV66.ComSequence
''' <summary>
''' Inherits the connection, login, lock, read helpers and the shared request and error fields
''' (m_Req, m_AuthKey, m_LockKey, m_Fault, m_LastError) from CSdkSequence. The IComExecutable
''' members let a caller run the sequence and read its outcome.
''' </summary>
Public Class CChangeCounterWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable


    ''' <summary>
    ''' Declared here but not raised anywhere in this class; progress is reported through
    ''' NextProgress.
    ''' </summary>
    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' Copy of the target device made in Execute. It is filled in with the written and re-read data
    ''' only when the write succeeds. It stays Nothing when Execute is given no target device.
    ''' </summary>
    Private m_ResultDevice As DataObjectV66.CDevice
    ''' <summary>
    ''' Key handed to SaveWithCryptoTo for the encrypted backup written before any change is made on
    ''' the device.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Outcome of the last Execute, exposed through ExecuteResult. It is False until Execute has
    ''' run.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner window for the audit-log dialogs. progressSuspend and progressResume disable and
    ''' re-enable it through Invoke, so it must be set before the write reaches the audit-log check.
    ''' </summary>
    Private m_Parent As System.Windows.Forms.Form

    Event PauseProgress(ByVal [Continue] As Boolean) Implements IComExecutable.PauseProgress
    Event TakEnd() Implements IComExecutable.TakEnd
    Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
    Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Defaults to E_Public and can be changed only through the write-only BoxDeleteOption
    ''' property.
    ''' </summary>
    Dim myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' Stores the device and key only; all device I/O waits until Execute.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As DataObjectV66.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice
    End Sub

    ''' <summary>
    ''' Runs the whole sequence synchronously. Progress starts at 10 and always ends with
    ''' NextProgress(100) and TakEnd, on success, failure or a missing device.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        ' Lets pending window messages be handled before the long blocking work starts.
        Application.DoEvents()
        RaiseEvent NextProgress(10)

        ' With no target device nothing is contacted: the result is False and the completion
        ' events still fire, so callers waiting on TakEnd are released.
        If Nothing Is m_targetDevice Then
            Me.m_ExecuteResult = False
            RaiseEvent NextProgress(100)
            RaiseEvent TakEnd()
            Return
        End If

        ' The result device starts as a plain copy of the target, which is what Device returns
        ' after a failed write.
        Me.m_ResultDevice = m_targetDevice.Copy()
        m_LastError = ESDKLIBERROR.NO_ERROR
        ' The before snapshot is the data last read from the device (DeviceDataB02) and the after
        ' snapshot is the edited data (DeviceData). WriteDeviceInfo uses the first for conflict
        ' detection and the second to reset DeviceData before writing.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

        m_ExecuteResult = WriteDeviceInfo()

        RaiseEvent NextProgress(100)

        ' On success the result device takes the before snapshot as its base, then overlays the
        ' authentication, address and admin settings now held in the target's DeviceDataB02. All
        ' three data slots end up equal copies.
        If m_ExecuteResult = True Then
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
            ' DeviceDataB02 is replaced with a copy of the assembled DeviceData, so it holds the
            ' same values as DeviceData rather than sharing the object.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
        End If

        RaiseEvent TakEnd()
    End Sub

    ''' <summary>
    ''' Returns True only when every step succeeds. Each failure path sets LastError before
    ''' returning False. An exception inside the Try is caught without a value, runs the Finally and
    ''' falls through to the Return False at the end.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean
        Dim file As String = ""

        ' Cleared first because the Finally block decides between success and error logging, and
        ' whether to register a restore file, from this value alone.
        LastError = ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(20)

        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

        ' This return leaves before the Try, so the Finally below (unlock, logout, log footer,
        ' logger close) does not run for connect failures.
        If Not Connect(m_DeviceManagementInfo) Then
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If
        RaiseEvent NextProgress(30)
        ' Everything from login onward sits in this Try, so an early Return False still runs the
        ' unlock, logout and logger close in the Finally.
        Try
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            ' AFTER_LOGIN_WAIT is used both as a flag and as a delay: any nonzero value pauses
            ' that many milliseconds before the next request.
            If AFTER_LOGIN_WAIT Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            If Not GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' The lock must be held before any read or write below. m_LockKey goes into every
            ' owner-change request, and ExitDeviceLock in the Finally releases it.
            If Not EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            Dim currentLogStatus As EAuditLogStatus

            ' A failed status read is reported with the same GET_SUPPORTFUNCTION code as a failed
            ' support-function query.
            If GetAuditLogStatus(currentLogStatus) = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log stops the write before any change is made. The progress display and
            ' parent window are paused while the error dialog is shown, then resumed.
            If currentLogStatus = EAuditLogStatus.Full Then
                Dim msg As New CMessageBox()
                Me.progressSuspend()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A nearly full log only warns. Answering No cancels with USER_CANCEL, and any other
            ' answer continues with the write.
            If currentLogStatus = EAuditLogStatus.NearFull Then
                Dim msgNF As New CMessageBox()
                Me.progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                Else
                    progressResume()
                End If
            End If


            RaiseEvent NextProgress(40)

            ' These reads refresh the device data before the conflict checks. A failure here
            ' returns without setting LastError in this method, so the error code is whatever the
            ' read left.
            If Not GetAdminDataCommon() Then
                Return False
            End If

            If Not GetAuthData() Then
                Return False
            End If
            ' The user-box limit from the configuration is passed as a 32-bit integer.
            ' Convert.ToInt32 throws on a non-numeric value, which ends the Try with a False
            ' result.
            If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            ' Compares the authentication data in DeviceDataB02 as it stands after the reads above
            ' with the snapshot taken in Execute. Any difference means the device changed since it
            ' was loaded, and the write is abandoned before the backup.
            If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
            ' Security and market area must match between the device's current data and the edited
            ' data. If either differs, the write stops with its own conflict code.
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If
            '' 暗号化バックアップ

            RaiseEvent NextProgress(50)

            ' The backup name is built from the host address with ':' replaced by '_' so an IPv6
            ' address gives a valid file name; for example, fe80::1 becomes fe80__1. The path is
            ' assigned before the save, so a failed save still leaves it set for the Finally
            ' block.
            file = m_DataFolder & System.IO.Path.DirectorySeparatorChar & BackupV66.CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV66.CBackupConst.EFunctionType.System)

            ' The backup is built from m_targetDevice before DeviceData is reset below. It is
            ' tagged as a ChangeCounter backup, although the file name uses the System function
            ' type.
            Dim container As BackupV66.CCommonBackupContainer = BackupV66.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, BackupV66.CBackupConst.EFunctionType.ChangeCounter)
            Dim result As Boolean = BackupV66.CBackupDataFactory.SaveWithCryptoTo(container, file, Me.m_CryptoKey)

            ' No change has been made on the device yet. Failing here stops the sequence with
            ' SAVE_BACKUP_ERROR.
            If result = False Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If

            '' 特殊BUG Bug #9439 - [GRIDTFS162165-135][新機能][V2009][A3RD-252][A4Sdk-101][A3SdkDP-1565][FW]セキュリティレベル制御で、AuthMode変更した場合のAuthモード変更において、KYOなどカウンタについて、変更後のデータを採用できない
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy

            ' By this point DeviceData has been reset from the m_AfterDeviceData snapshot, so
            ' every write below uses the edited data exactly as it was when Execute started.
            RaiseEvent NextProgress(60)

            Dim fePublic As Boolean = True

            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                fePublic = False
                'FEPublicModeを作成しない
            End If

            ' Private and group boxes are handed to Public before users and tracks are deleted and
            ' renumbered. The same DeviceDataB02 box list is used later to give them back, and
            ' nothing here changes its attributes.
            If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            If Not WriteAuthentication() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ' Existing users are deleted only when the edited AuthSetting has user authentication
            ' on, and tracks only when it has track management on. The False argument is passed
            ' through to the delete helpers unchanged.
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not DeleteUserAll(False) Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not DeleteTrackAll(False) Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            ' Maps each old track ID to its new one. It is filled by renumberTrackID and read
            ' later by updateLinkTrackID.
            Dim convListF As New Hashtable

            ' Track IDs must be renumbered before RegistTrackSetting so the tracks are registered
            ' and counted under the new IDs 1..n.
            renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, convListF)

            If Not RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                Me.LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(70)

            If Not SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                Return False
            End If
            ' Users are relinked to the new track IDs and given sequential AuthNo values only
            ' after the tracks exist, and before RegistUserAuthSetting sends them.
            updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, convListF)
            renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

            RaiseEvent NextProgress(90)

            ' Users are registered under the edited AuthMode, then their counters are written, so
            ' SetUserCounter follows registration.
            If Not RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                Me.LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            If Not SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection) Then
                Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            ' Extra authentication data is written only when the device's authentication method is
            ' card or biometric; any other method skips this step. For cards every edited user is
            ' written.
            If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
                If Not WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth")) Then
                '生体認証用ユーザを登録する

                Dim registList As DataObjectV66.Device.UserAuth.CUserInfoCollection = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                Dim bioMetricTargetUserList As DataObjectV66.Device.UserAuth.CUserInfoCollection = Nothing

                ' For biometric authentication the list built from the target device is filtered
                ' against the device's current user collection, and only the resulting users get
                ' authentication data written.
                bioMetricTargetUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registList)

                If Not WriteUserAuthData(bioMetricTargetUserList, False) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If

            'boxのpublicprivate処理
            If Not ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

            ' Private boxes were returned to their creators just above. Group boxes are returned
            ' to their tracks only when simple track mode is not None; otherwise they stay public.
            If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV66.Device.UserAuth.CAuthSetting.ETrackModeSimple.None Then
                If Not ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            ' The public user is written after all box owners are restored, and a failure reports
            ' the same SET_AUTHSETTING code as WriteAuthentication.
            If Not WritePublicUser() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            RaiseEvent NextProgress(100)

            ' The backup is removed only after every write has succeeded. On any earlier failure
            ' it stays on disk and the Finally block registers it for restore.
            System.IO.File.Delete(file)

            ' After the write, the authentication data is read back from the device and copied
            ' into the result device, so the caller sees what the device actually holds.
            If Not GetAuthData() Then
                Return False
            End If

            '現在情報を更新する
            Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy

            ' Address data is re-read only when the address function is loaded. Box names in the
            ' abbreviation and program-key collections are refreshed from the current box list
            ' before they are copied into the result.
            If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EFUNC_ADDRESS) Then
                If Not GetAddressData() Then
                    Return False
                End If
                '' Bug #9422  LE-028 対応 - A4SDK - 404 [V2009/A40S-775 / LE-004][ドメイン追加][address][FW]ユーザボックスアドレス帳に画面遷移できなくなる
                Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                '現在情報を更新する
                Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
            End If

            ' Admin data is re-read only when the admin function is loaded. Unlike address data,
            ' it is not copied into the result device here; Execute takes DeviceAdminSetting from
            ' DeviceDataB02.
            If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EFUNC_ADMIN) Then
                If Not GetAdminData() Then
                    Return False
                End If
            End If

            Return True
        Catch ex As System.Exception
        Finally
            Try
                ' On an error after the backup path was set, SuperRestoreInfo is enabled with the
                ' backup's file name, without its folder, so the saved state can be restored. The
                ' four conflict codes also write a ConflictData log entry.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    If Not file.Equals("") Then
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim fileInfo As New System.IO.FileInfo(file)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileInfo.Name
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
                    End Select
                End If
                ' Cleanup order matters: release the lock, wait, read the device status, log out,
                ' wait again, then write the footer and close the logger. Any exception is
                ' swallowed so cleanup cannot replace the method's result.
                ExitDeviceLock()
                If AFTER_LOGIN_WAIT Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                GetDeviceStatus()
                Logout()
                If AFTER_LOGIN_WAIT Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                myLogger.Close()
            Catch ex As System.Exception
            End Try
        End Try

        ' Reached only after an exception was caught inside the Try; every normal path returns
        ' earlier.
        Return False
    End Function

    ''' <summary>
    ''' Gives each box whose attribute is Private back to the user named as its creator. Boxes with
    ''' other attributes are not touched. A refused request stops the loop with False unless
    ''' CanContinueBoxChange allows skipping that box. Any exception also yields False.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV66.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
        Dim e As System.Exception
        Dim boxXml As String
        Dim WaitSec As Integer = 0
        Dim TimeoutSec As Integer = 1000
        Dim result As Boolean = True
        Dim strServerIndex As Short
        ' Maps server name to server index for entries flagged IsEntry. If two entries share a
        ' name, the later one wins. With no server list the map stays empty and no request carries
        ' a ServerIndex.
        Dim svrList As New Hashtable
        Try
            If Nothing IsNot oAuthenticationServerInfoList Then
                For Each oAuthenticationServer As DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If oAuthenticationServer.IsEntry Then
                        svrList.Item(oAuthenticationServer.ServerName) = Convert.ToInt16(oAuthenticationServer.Index)
                    End If
                Next
            End If
            For i As Integer = 0 To oUserBoxList.Count - 1

                Dim box As DataObjectV66.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                'Private Boxのみ
                If box.ComInf.BoxAttribute.Attribute = "Private" Then
                    ' A box whose ServerName matches a registered server gets a ServerIndex
                    ' element; otherwise the element is omitted. The creator's name is
                    ' XML-escaped, while the keys and BoxID are inserted as they are.
                    If (svrList.Contains(box.ServerName)) Then
                        strServerIndex = Convert.ToInt16(svrList.Item(box.ServerName))
                        boxXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(box.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", strServerIndex.ToString), box.BoxID)
                    Else
                        boxXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(box.CreateInf.UserName), "", box.BoxID)
                    End If
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", boxXml)
                    ' WaitSec 0 and TimeoutSec 1000 are passed unchanged to m_Req.Request. The raw
                    ' response is logged and kept in m_Response before it is checked for an
                    ' acknowledgement.
                    Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", WaitSec, TimeoutSec, boxXml)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", response)
                    m_Response = response
                    ' On a refusal the parsed fault is kept in m_Fault, which is where
                    ' LastSdkErrorInfo and LastOpenAPIErrorDetail read from.
                    If Not Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        Me.log("ChangeBoxTypeToPrivate", False, box.BoxID, box.CreateInf.UserName)
                        If CanContinueBoxChange() Then
                            Continue For
                        End If
                        Return False
                    End If
                    Me.log("ChangeBoxTypeToPrivate", True, box.BoxID, box.CreateInf.UserName)
                End If
            Next
        Catch ex As System.Exception
            e = ex
            result = False
            Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns each Group box to its track, using the box's TrackID as both UserName and TrackID
    ''' with ServerIndex 1. Failure handling matches ChangeBoxTypeToPrivate; log entries use the key
    ''' ChangeBoxTypeToPrivate_Group.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV66.Device.Box.CUserBoxList) As Boolean
        Dim e As System.Exception
        Dim boxXml As String
        Dim WaitSec As Integer = 0
        Dim TimeoutSec As Integer = 1000
        Dim result As Boolean = True
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim box As DataObjectV66.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                If box.ComInf.BoxAttribute.Attribute = "Group" Then
                    boxXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, box.TrackID, box.TrackID, box.BoxID)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", boxXml)
                    Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", WaitSec, TimeoutSec, boxXml)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", response)
                    m_Response = response
                    If Not Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        Me.log("ChangeBoxTypeToPrivate_Group", False, box.BoxID, box.TrackID)
                        If CanContinueBoxChange() Then
                            Continue For
                        End If
                        Return False
                    End If
                    Me.log("ChangeBoxTypeToPrivate_Group", True, box.BoxID, box.TrackID)
                End If
            Next
        Catch ex As System.Exception
            e = ex
            result = False
            Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Moves every Private or Group box to the Public owner, with ServerIndex 1. Other boxes are
    ''' skipped. A refused request ends with False unless CanContinueBoxChange allows continuing,
    ''' and an exception yields False.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV66.Device.Box.CUserBoxList) As Boolean
        Dim e As System.Exception
        Dim boxXml As String
        Dim WaitSec As Integer = 0
        Dim TimeoutSec As Integer = 1000
        Dim result As Boolean = True
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim box As DataObjectV66.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                If (box.ComInf.BoxAttribute.Attribute = "Group") Or (box.ComInf.BoxAttribute.Attribute = "Private") Then
                    Dim trackID As String
                    ' Private boxes are sent with TrackID 1, while group boxes keep their own
                    ' TrackID in the request.
                    If (box.ComInf.BoxAttribute.Attribute = "Private") Then
                        trackID = "1"
                    Else
                        trackID = box.TrackID

                    End If
                    boxXml = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, trackID, box.BoxID)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", boxXml)
                    Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", WaitSec, TimeoutSec, boxXml)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", response)
                    m_Response = response
                    If Not Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        Me.log("ChangeBoxTypeToPublic", False, box.BoxID, "Public")
                        If CanContinueBoxChange() Then
                            Continue For
                        End If
                        Return False
                    End If
                    Me.log("ChangeBoxTypeToPublic", True, box.BoxID, "Public")
                End If
            Next
        Catch ex As System.Exception
            e = ex
            result = False
            Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Assigns IDs 1..n in list order to both the setting and counter records and flags each track
    ''' Modified. Example: tracks 5 and 9 become 1 and 2, and the table gets 5→1 and 9→2. A repeated
    ''' old ID keeps only its last mapping.
    ''' </summary>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
        Dim bfTrackID As String
        Dim afTrackID As String
        For i As Integer = 0 To oTrackInfoCollection.Count - 1
            bfTrackID = oTrackInfoCollection.Item(i).TrackSetting.TrackID
            afTrackID = (i + 1).ToString
            oTrackInfoCollection.Item(i).TrackSetting.TrackID = afTrackID
            oTrackInfoCollection.Item(i).TrackCounter.TrackID = afTrackID
            oTrackInfoCollection.Item(i).EditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
            oTrackIDLinkTable.Item(bfTrackID) = afTrackID
        Next
    End Sub

    ''' <summary>
    ''' Rewrites each user's TrackID through the old-to-new table. Null, empty or unmapped IDs are
    ''' left as they are; for example, a user on track 9 moves to 2, while one on track 7 with no
    ''' mapping keeps 7.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oLinkHash As Hashtable)

        For i As Integer = 0 To oUserInfoCollection.Count - 1
            Dim bfTrackID As String = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
            If bfTrackID IsNot Nothing AndAlso Not bfTrackID.Equals("") AndAlso oLinkHash.ContainsKey(bfTrackID) Then
                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(bfTrackID))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Numbers users 1..n in list order in both setting and counter records and flags each
    ''' Modified, whatever AuthNo they had before.
    ''' </summary>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As DataObjectV66.Device.UserAuth.CUserInfoCollection)
        Dim afAuthNo As String
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            afAuthNo = (i + 1).ToString
            oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = afAuthNo
            oUserInfoCollection.Item(i).AuthCounter.AuthNo = afAuthNo
            oUserInfoCollection.Item(i).EditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
    End Sub

    ''' <summary>
    ''' Returns m_ResultDevice, which Execute fills; a value set here is replaced by the next
    ''' Execute.
    ''' </summary>
    Public Property Device() As DataObjectV66.CDevice Implements IComExecutable.Device
        Get
            Return Me.m_ResultDevice
        End Get
        Set(ByVal Value As DataObjectV66.CDevice)
            Me.m_ResultDevice = Value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return Me.m_ExecuteResult
        End Get
    End Property

    Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property


    Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the fault code kept from the last refused request; the getter converts it
    ''' with CInt.
    ''' </summary>
    Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = value
        End Set
    End Property

    Public Property LastErrorInfo As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As CSdkSequence.ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when no fault has been recorded, otherwise the fault string from the
    ''' last refused request.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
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

    ''' <summary>
    ''' True when the user, address or admin function is set to load from the device, checked in
    ''' that order and stopping at the first match.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFUNC_USER) Then
            Return True
        End If
        If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFUNC_ADDRESS) Then
            Return True
        End If
        If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFUNC_ADMIN) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The LoadOption comes from the passed-in info, while DoLoad is read from
    ''' m_DeviceManagementInfo; both must agree for a True result.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
        Dim loadtype As CEnumDefine.ELoadOption = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function).LoadOption

        If Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function).DoLoad AndAlso loadtype = CEnumDefine.ELoadOption.FromDevice Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Pauses the progress display first, then disables the parent form through Invoke, which runs
    ''' ParentEnable on the form's UI thread. progressResume undoes the two steps in reverse order.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        Me.m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), False)
    End Sub

    Private Sub progressResume()
        Me.m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), True)
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' Returns an empty string until a logger exists, otherwise the logger's file name.
    ''' </summary>
    Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs on the UI thread through Invoke and only toggles the form's Enabled state.
    ''' </summary>
    Private Sub ParentEnable(IsEnable As Boolean)
        Me.m_Parent.Enabled = IsEnable
    End Sub

    Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
        Set(value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

    ''' <summary>
    ''' Signature used to marshal ParentEnable onto the parent form's thread.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
End Class
End Namespace
