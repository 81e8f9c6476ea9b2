' Writes an edited authentication setup to a device, covering box owners, track and user lists and
' their counters, then reads the result back. Execute copies the target device's data and calls
' WriteDeviceInfo; on success it rebuilds the result device from those copies and the freshly read
' data. WriteDeviceInfo connects, logs in, locks the device and checks the audit log. It then
' rereads the device and rejects the write if the data conflicts. Next it saves an encrypted
' backup, moves owned boxes to Public, deletes and re-registers tracks and users under renumbered
' IDs, restores box owners and rereads. Once its Try block is entered, its Finally block unlocks,
' logs out and records the backup for restore on error.
Option Strict On
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Auth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.BackupV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserProperty
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Report
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility

Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Converter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace SdkLibV521.ComSequence
''' -----------------------------------------------------------------------------
''' <summary>
'''     Management Information Update Sequence
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CChangeCounterWriteSequence : Inherits CSdkSequence : Implements IComExecutable
#Region "Begin Class Code"
    ''' <summary>
    ''' Only the two folders go to the base class; the device and key are kept here for Execute and
    ''' for the backup written during WriteDeviceInfo.
    ''' </summary>
    Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice, _
            ByVal _LogFolder As String, _
            ByVal _DataFolder As String, _
            ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
    End Sub
    Public Event OnProgress(ByVal percentage As Integer)
#End Region
#Region "IComExecutable.Execute"
    ''' <summary>
    ''' Key passed to SaveWithCryptoTo when the backup is written before any device change.
    ''' </summary>
    Dim m_CryptoKey As String
    ''' <summary>
    ''' Application.DoEvents lets queued UI messages run before this long blocking sequence starts.
    ''' With no target device, the method reports failure and raises TakEnd without touching
    ''' m_ResultDevice.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        Application.DoEvents()
        RaiseEvent NextProgress(10)
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If
        ' The result device starts as a copy so the rereads inside WriteDeviceInfo can store data
        ' in it before the success branch below rebuilds it.
        m_ResultDevice = m_targetDevice.Copy()
        m_LastError = ESDKLIBERROR.NO_ERROR
        ' The "before" copy is taken from DeviceDataB02 ahead of any reread, so WriteDeviceInfo
        ' can detect an authentication change on the device by comparing against it. The "after"
        ' copy holds the edited DeviceData that is to be written.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        ' WriteDeviceInfo sets LastError itself. Only its Boolean result is kept here.
        Me.m_ExecuteResult = WriteDeviceInfo()
        RaiseEvent NextProgress(100)

        If (Me.m_ExecuteResult) Then
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
            ' Both data sets start from the pre-write snapshot. The sections that WriteDeviceInfo
            ' reread into the target's DeviceDataB02 are then swapped in.
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
            '本処理ではAuth機能データとPermanentSettings情報、Supportiong fnction情報を上書き
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()

            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()

            ' B02 is copied last, so it also gets the replaced authentication, address and admin
            ' sections; afterwards DeviceData and DeviceDataB02 are equal.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
        End If
        ' TakEnd is raised on both success and failure. ExecuteResult tells the two apart.
        RaiseEvent TakEnd()
    End Sub
#End Region
#Region " Device Information Update "
    ''' <summary>
    ''' Returns True only when every step succeeds. Each failing step returns False and first stores
    ''' a step-specific ESDKLIBERROR in LastError. The connect, login and supported-function steps
    ''' come before the Try block, so a failure there returns without running the unlock, logout and
    ''' log footer in Finally.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean
        Dim _SrcBackupFileName As String = ""
        LastError = ESDKLIBERROR.NO_ERROR
        RaiseEvent NextProgress(20)
        'Start
        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
        'Connect
        If (Not Connect(m_DeviceManagementInfo)) Then
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If
        RaiseEvent NextProgress(30)
        'Login
        If (Not Login()) Then
            LastError = ESDKLIBERROR.LOGIN
            Return False
        End If
        ' The pause after login only happens when AFTER_LOGIN_WAIT is non-zero. The same wait is
        ' repeated after unlock and after logout.
        If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(Me.AFTER_LOGIN_WAIT)
        If (Not Me.GetDeviceInfo_SupportFunction()) Then
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            Return False
        End If
        Try
            'Device Lock
            If (Not EnterDeviceLock()) Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            'Audit Log Status Check
            Dim myAuditStatus As EAuditLogStatus
            ' A failure to read the status is reported with the GET_SUPPORTFUNCTION code. The same
            ' code is used when the log is full.
            If (Not GetAuditLogStatus(myAuditStatus)) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            Else
                If (myAuditStatus = EAuditLogStatus.Full) Then
                    Dim msgbox As New CMessageBox()
                    ' The progress pause and parent-form disable wrap the modal dialog, and
                    ' progressResume undoes both before returning. Full always stops the sequence.
                    ' NearFull stops only if the user answers No.
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                ElseIf (myAuditStatus = EAuditLogStatus.NearFull) Then
                    Dim msgbox As New CMessageBox()
                    'Select Continue
                    progressSuspend()
                    ' progressResume is called on the No path too, so the parent form is enabled
                    ' again before returning USER_CANCEL.
                    If (CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If
            End If

            RaiseEvent NextProgress(40)
            'AdminData
            If Not GetAdminDataCommon() Then Return False
            If (Not GetAuthData()) Then Return False
            ' The read size is the user box maximum from the target's box configuration.
            ' Convert.ToInt32 throws on a non-numeric value, which leads to the Catch below.
            If (Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))) Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            'Conflict Check
            If (Not m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication)) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
            If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security)) Then
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If
            If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If
            RaiseEvent NextProgress(50)

            ' Colons in the host address are replaced because they cannot appear in Windows file
            ' names. For example, "fe80::1" becomes "fe80__1" before CBackupConst builds the name.
            _SrcBackupFileName = m_DataFolder + Path.DirectorySeparatorChar + _
                CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.Device)
            Dim _SuperSystemData As CCommonBackupContainer = _
                CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.UserAuth)
            ' The backup is saved encrypted with m_CryptoKey before the first write to the device.
            ' If saving fails, the name is cleared so Finally does not offer it for restore.
            Dim bResult As Boolean = CBackupDataFactory.SaveWithCryptoTo(_SuperSystemData, _SrcBackupFileName, m_CryptoKey)
            If (Not bResult) Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                _SrcBackupFileName = ""
                Return False
            End If

            ' DeviceData is reset to the edited copy taken in Execute, so every write below works
            ' from the data as it stood when Execute started.
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy()
            RaiseEvent NextProgress(60)

            'AuthServer以外の設定時でBoxの所有者変更が必要な場合はPublicに設定する。

            Dim canChangeBoxOwner As Boolean = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                'AuthServerは対象外なので処理を行わない
                canChangeBoxOwner = False
            End If
            ' Every Private and Group box is moved to Public before users and tracks are deleted
            ' and re-registered. Afterwards ChangeBoxTypeToPrivate and ChangeBoxTypeToGroup
            ' restore owners from this same B02 box list.
            If (Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            '認証項目設定
            bResult = WriteAuthentication()
            If (Not bResult) Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'ログアウト時に起こるイベントに対応するため、事前に登録している認証ユーザーを削除する。
            If (isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                bResult = DeleteUserAll(False)
                If (Not bResult) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If
            '抽出条件項目ごとにTrack情報を削除
            If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                bResult = DeleteTrackAll(False)
                If (Not bResult) Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If
            'TrackID連番処理
            Dim _RenumberHash As New Hashtable()
            ' Renumbering must happen before RegistTrackSetting, so tracks are registered under
            ' IDs 1..n.
            renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, _RenumberHash)
            bResult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
            If (Not bResult) Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(70)

            'Trackカウンター情報設定
            bResult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
            If (Not bResult) Then
                LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                Return False
            End If

            '連番処理の描画に合わせたTrackIDの更新
            updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, _RenumberHash)
            'AuthNoの再割り振り
            renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)
            RaiseEvent NextProgress(90)

            'UserAuth情報設定
            bResult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                            m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
            If (Not bResult) Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            'Userカウンター情報設定
            bResult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
            If (Not bResult) Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            ' Only the "CardAuth" and "BiometricAuth" methods write personal authentication data.
            ' Any other method skips this step.
            If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
                'ＩＣカード認証の個人認証情報設定
                bResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)

                If (Not bResult) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If

            ElseIf (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth")) Then

                ' For biometric authentication, the server list is built from the users already
                ' registered in the target device together with the B02 user collection, and that
                ' list is written instead of the edited collection.
                Dim _RegisteredUserList As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                Dim _ServerUserList As CUserInfoCollection = Nothing

                'サーバー情報の生成
                _ServerUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _RegisteredUserList)

                'バイオメトリック情報設定
                bResult = WriteUserAuthData(_ServerUserList)
                If (Not bResult) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If

            ' Private box owners are restored with the B02 authentication server list, so each
            ' box's server name can be turned into a ServerIndex.
            bResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
            If (Not bResult) Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

            ' Group owners are restored only when a simple track mode is active, meaning not None.
            If (m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None) Then
                bResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If (Not bResult) Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If
            'Publicユーザー登録
            bResult = WritePublicUser()
            If (Not bResult) Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            RaiseEvent NextProgress(100)

            'Backup File Delete
            File.Delete(_SrcBackupFileName)

            '最後にデータを再取得し、リカバリデータを更新
            bResult = GetAuthData()
            If (Not bResult) Then Return False
            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

            ' The address book is reread only when that function is loaded. Box names from the box
            ' list are then filled into both the abbreviation and program key entries.
            If (m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS_BOOK)) Then
                bResult = GetAddressData()
                If (Not bResult) Then Return False

                'BOX名情報を補完
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
            End If
            ' Admin data is reread only when the DEVICE function is loaded.
            If (m_DeviceManagementInfo.IsLoadFunction(EFunction.DEVICE)) Then
                bResult = GetAdminData()
                If (Not bResult) Then Return False
            End If
            Return True
        Catch ex As Exception
            ' An exception with no code set yet gets SET_AUTHSETTING only when the backup file
            ' exists, meaning device writes may have started, so Finally records it for restore.
            ' Before the backup is saved, the name is "" and File.Exists returns False.
            If LastError = ESDKLIBERROR.NO_ERROR AndAlso File.Exists(_SrcBackupFileName) Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
            End If
            Return False
        Finally
            Try
                ' On any error with a backup name set, restore is enabled and only the file name
                ' is recorded, not the folder; FileInfo.Name turns "folder\name.ext" into
                ' "name.ext".
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    If Not _SrcBackupFileName.Equals("") Then
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim fileinf As FileInfo = New FileInfo(_SrcBackupFileName)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileinf.Name
                    End If
                    ' Conflict codes are logged as "ConflictData". Every other code is logged only
                    ' where it was set.
                    Select Case LastError
                        Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_MARKETAREA
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_AUTHDATA
                            log("ConflictData", False)
                        Case Else

                    End Select
                End If
                'Device Unlock
                ExitDeviceLock()
                If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                GetDeviceStatus()
                'Logout
                Logout()
                If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                'ログフッター書き込み
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                myLogger.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function
#End Region
#Region "Box Type Control Functions"
    ''' <summary>
    ''' Gives each Private box back to the user who created it. The user name is XML-escaped, and a
    ''' ServerIndex element is added when the box's ServerName matches an entered authentication
    ''' server. A rejected request stores the fault and logs it; the loop stops with False only when
    ''' CanContinueBoxChange is False. An exception also returns False.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
        Dim iIndex As Integer = 0
        ' Index 0 and timeout 1000 are passed unchanged to m_Req.Request for every box.
        Dim iTimeOut As Integer = 1000
        Dim myResult As Boolean = True
        Dim myServerMap As Short
        ' Maps server name to server index. When two entered servers share a name, the later one
        ' wins. A null list leaves the map empty, so no ServerIndex element is sent.
        Dim myServerMapTable As New Hashtable()
        Try
            If (oAuthenticationServerInfoList IsNot Nothing) Then
                'サーバユーザー認証サーバのServerNameベースのIndexのマップを作る。
                For Each _serverinfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If _serverinfo.IsEntry Then
                        ' Example: an entered server named "Auth1" with Index 2 adds Auth1→2. A
                        ' Private box whose ServerName is "Auth1" is then sent with
                        ' <ServerIndex>2</ServerIndex>.
                        myServerMapTable(_serverinfo.ServerName) = Convert.ToInt16(_serverinfo.Index)
                    End If
                Next
            End If
            Dim _oUserBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CBoxInfo

            For i As Integer = 0 To oUserBoxList.Count - 1
                _oUserBoxInfo = oUserBoxList(i)
                ' Only boxes whose attribute is exactly "Private" are sent. All other boxes are
                ' skipped without a request.
                If _oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    Dim _strMessage As String
                    Dim _resMessage As String
                    If (myServerMapTable.Contains(_oUserBoxInfo.ServerName)) Then
                        'サーバ認証が存在する場合。
                        myServerMap = Convert.ToInt16(myServerMapTable(_oUserBoxInfo.ServerName))
                        _strMessage = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_oUserBoxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", myServerMap.ToString()), _oUserBoxInfo.BoxID)
                    Else
                        '該当するサーバが設定されていない場合は設定を省略する。
                        _strMessage = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(_oUserBoxInfo.CreateInf.UserName), "", _oUserBoxInfo.BoxID)
                    End If
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", _strMessage)
                    _resMessage = m_Req.Request("AppReqChangeUserBoxOwner", iIndex, iTimeOut, _strMessage)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", _resMessage)
                    ' m_Response keeps only the most recent response, so after the loop it holds
                    ' the last box's reply.
                    m_Response = _resMessage
                    If Not CMessageUtility.IsAck(_resMessage, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(_resMessage, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, _oUserBoxInfo.BoxID, _oUserBoxInfo.CreateInf.UserName)
                        If Not CanContinueBoxChange Then
                            myResult = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate", True, _oUserBoxInfo.BoxID, _oUserBoxInfo.CreateInf.UserName)
                    End If
                End If
            Next
        Catch ex As Exception
            myResult = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try
        Return myResult
    End Function
    ''' <summary>
    ''' Gives each Group box back to its track. The box's TrackID is sent as both UserName and
    ''' TrackID, with ServerIndex fixed at 1. Failure handling matches ChangeBoxTypeToPrivate: stop
    ''' only when CanContinueBoxChange is False.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList) As Boolean
        Dim iIndex As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim myResult As Boolean = True
        Dim _oUserBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CBoxInfo
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                _oUserBoxInfo = oUserBoxList(i)
                If _oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    Dim _strMessage As String
                    Dim _resMessage As String
                    ' For a Group box with TrackID "3" and BoxID "100", the request carries
                    ' UserType Track, UserName 3, TrackID 3 and BoxID 100.
                    _strMessage = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _oUserBoxInfo.TrackID, _oUserBoxInfo.TrackID, _oUserBoxInfo.BoxID)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", _strMessage)
                    _resMessage = m_Req.Request("AppReqChangeUserBoxOwner", iIndex, iTimeOut, _strMessage)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", _resMessage)
                    m_Response = _resMessage
                    If Not CMessageUtility.IsAck(_resMessage, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(_resMessage, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate_Group", False, _oUserBoxInfo.BoxID, _oUserBoxInfo.TrackID)
                        If Not CanContinueBoxChange Then
                            myResult = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate_Group", True, _oUserBoxInfo.BoxID, _oUserBoxInfo.TrackID)
                    End If

                End If
            Next
        Catch ex As Exception
            myResult = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try
        Return myResult
    End Function
    ''' <summary>
    ''' Moves every Private or Group box to Public ownership. Public and other boxes are left
    ''' untouched. Failure handling matches the other owner-change methods, and this one is public,
    ''' unlike the other two.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim iIndex As Integer = 0
        Dim iTimeOut As Integer = 1000
        Dim myResult As Boolean = True
        Dim _oUserBoxInfo As CBoxInfo
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                _oUserBoxInfo = oUserBoxList(i)
                If _oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or _oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    Dim myTrackID As String
                    ' A Private box has no track of its own, so TrackID "1" is sent. A Group box
                    ' keeps its own TrackID in the request.
                    If _oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        myTrackID = "1"
                    Else
                        myTrackID = _oUserBoxInfo.TrackID
                    End If
                    Dim _strMessage As String
                    Dim _resMessage As String
                    _strMessage = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, myTrackID, _oUserBoxInfo.BoxID)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", _strMessage)
                    _resMessage = m_Req.Request("AppReqChangeUserBoxOwner", iIndex, iTimeOut, _strMessage)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", _resMessage)
                    m_Response = _resMessage
                    If Not CMessageUtility.IsAck(_resMessage, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(_resMessage, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, _oUserBoxInfo.BoxID, "Public")
                        If Not CanContinueBoxChange Then
                            myResult = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPublic", True, _oUserBoxInfo.BoxID, "Public")
                    End If
                End If
            Next
        Catch ex As Exception
            myResult = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try
        Return myResult
    End Function
#End Region
#Region "Renumber TrackID/UserAuthNo That was Deleted"
    ''' <summary>
    ''' Assigns IDs by position: tracks "5", "9" and "12" become "1", "2" and "3". The table records
    ''' 5→1, 9→2 and 12→3. The setting and counter IDs are kept equal, and each track is flagged
    ''' Modified so it is written. If two tracks share an old ID, the later mapping wins.
    ''' </summary>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
        Dim _tmpTrackID As String
        Dim _newID As String
        For i As Integer = 0 To oTrackInfoCollection.Count - 1
            _tmpTrackID = oTrackInfoCollection(i).TrackSetting.TrackID
            _newID = (i + 1).ToString()
            oTrackInfoCollection(i).TrackSetting.TrackID = _newID
            oTrackInfoCollection(i).TrackCounter.TrackID = _newID
            oTrackInfoCollection(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            oTrackIDLinkTable(_tmpTrackID) = _newID
        Next
    End Sub
    ''' <summary>
    ''' Repoints each user's TrackID through the old-to-new table. With 9→2, a user on "9" moves to
    ''' "2". Users with no track ID, or with one not in the table, are left as they are.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
        Dim _tmpTrackID As String
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            _tmpTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID
            If Not _tmpTrackID Is Nothing AndAlso Not _tmpTrackID.Equals("") Then
                If oLinkHash.ContainsKey(_tmpTrackID) Then
                    oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(_tmpTrackID))
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Renumbers users 1..n in collection order, keeping the setting and counter AuthNo equal, and
    ''' flags each user Modified.
    ''' </summary>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
        Dim _newNo As String
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            _newNo = (i + 1).ToString()
            oUserInfoCollection(i).AuthUserSetting.AuthNo = _newNo
            oUserInfoCollection(i).AuthCounter.AuthNo = _newNo
            oUserInfoCollection(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
    End Sub
#End Region
#Region "IComExecutable "
    ''' <summary>
    ''' コマンドの結果として処理されたCDeviceオブジェクトプロパティ
    ''' </summary>
    Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
    ''' <summary>
    ''' Set only by Execute and read through ExecuteResult.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Form used as owner of the audit-log dialogs and as the Invoke target in progressSuspend and
    ''' progressResume, so it must be set before Execute reaches the audit check.
    ''' </summary>
    Private m_Parent As Form
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     ターゲットのCDeviceオブジェクトプロパティ
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     実行結果
    ''' </summary>
    ''' -----------------------------------------------------------------------------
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
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     進捗の一時停止要求
    ''' </summary>
    ''' <param name="bContinue"></param>
    ''' -----------------------------------------------------------------------------
    Public Event PauseProgress(ByVal bContinue As Boolean) Implements IComExecutable.PauseProgress
    ''' <summary>
    ''' Raised once at the end of each Execute call, whether it succeeded or failed.
    ''' </summary>
    Public Event TakEnd() Implements IComExecutable.TakEnd
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     「DeviceManagementInfoのプロパティ格納場所定義」
    '''     「デバイス管理情報」
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     SDKLibエラー
    '''     -1の場合はライブラリ内のエラーでEsDKLIBERRORにその値が入っている
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code is stored as a string and converted with CInt. The setter stores the
            ' integer back as a string.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property
    Public Overloads Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property
    Public Overloads Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Returns "" while no device fault has been recorded.
            If m_Fault Is Nothing Then
                Return ""
            End If
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property
    ''' <summary>
    ''' Execute and WriteDeviceInfo raise it with 10, 20, 30, 40, 50, 60, 70, 90 and 100.
    ''' </summary>
    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
    ''' <summary>
    ''' True when any of DEVICE, USER_AUTH or ADDRESS_BOOK is set to load from the device.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
        If (isLoadFromDevice(_DeviceManagementInfo, EFunction.DEVICE) = True) Then Return True
        If (isLoadFromDevice(_DeviceManagementInfo, EFunction.USER_AUTH) = True) Then Return True
        If (isLoadFromDevice(_DeviceManagementInfo, EFunction.ADDRESS_BOOK) = True) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' A function counts only when DoLoad is set and its load option is Device. Any other option
    ''' returns False.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        Dim _LoadConfig As DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If _LoadConfig.DoLoad Then
            If _LoadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Device Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Pauses progress first, then disables the parent through Invoke so the change runs on the
    ''' form's UI thread. progressResume does the same steps in reverse order.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
    End Sub
    Private Sub progressResume()
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
        RaiseEvent PauseProgress(True)
    End Sub
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then Return ""
            Return myLogger.FileName
        End Get
    End Property

    ''' <summary>
    ''' Signature used with Control.Invoke to run ParentEnable on the parent form's thread.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub


    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Starts as E_Public until BoxDeleteOption is set.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
    ' -----------------------------------------------------------------------------
    '     BoxDeleteOption
    ' -----------------------------------------------------------------------------
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

#End Region
End Class
End Namespace
