' Switches a device's authentication setup by writing the new settings to the device over its
' connection, keeping an encrypted backup while the write runs. Execute snapshots the device's B02
' data as the old settings and its DeviceData as the new ones, then calls WriteDeviceInfo. That
' method connects, logs in, locks the device, rejects conflicting changes, saves the backup, makes
' private boxes public and writes the settings, tracks and users. It then hands boxes back to
' their owners and re-reads the result. Its Finally block unlocks, logs out, disconnects and
' closes the log, and on error records the backup for a later restore. Callers read Device,
' ExecuteResult and the error properties once TakEnd is raised.
Imports System.IO
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v2.Backup
Imports DRADEVIO.bt.psa.v2.Interface.ComSequence
Imports DRADEVIO.bt.psa.v2.SdkLib.Converter
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger

Namespace ComSequence
    ''' <summary>
    ''' Runs as an IComExecutable job: the caller sets DeviceManagementInfo and Parent, calls
    ''' Execute, and reads the results after TakEnd.
    ''' </summary>
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable


        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Copy of the target device that Device exposes; Execute fills it in only when the write
        ''' succeeds, so the caller's target object is never the reported result.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo to encrypt the backup written before any change.
        ''' </summary>
        Dim m_CryptoKey As String
        Dim m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form whose Enabled flag progressSuspend and progressResume toggle through Invoke.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' Folders go to the base class; the key and target are kept until Execute runs.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' Progress advances 10, 20 … 90, 98, 100 across Execute and WriteDeviceInfo; TakEnd is
        ''' raised on every exit path of this method so the caller can collect results.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Pumps pending window messages so the UI can update before the long blocking sequence
            ' starts.
            Application.DoEvents()
            RaiseEvent NextProgress(10)
            ' With no target, the job ends at once with a False result.
            If (m_targetDevice Is Nothing) Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            m_ResultDevice = m_targetDevice.Copy
            m_LastError = ESDKLIBERROR.NO_ERROR


            ' B02 holds the old settings and DeviceData the new ones; these snapshots are compared
            ' against and restored from inside WriteDeviceInfo.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            m_ExecuteResult = WriteDeviceInfo()
            RaiseEvent NextProgress(100)

            ' On success the result starts from the old snapshot, then takes the Authentication
            ' and DeviceBox that WriteDeviceInfo re-read into the target's B02. B02 then mirrors
            ' the merged DeviceData, so the three data sets agree.
            If (m_ExecuteResult = True) Then
                ' 管理情報を更新する
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()

                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()

                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If

            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Returns True only when every step finished; any False return or exception still passes
        ''' through the Finally block, which does all cleanup.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim strSuperBackupPath As String = ""
            Dim bFlg As Boolean
            LastError = ESDKLIBERROR.NO_ERROR
            ' LastSdkError starts at 1, the value the box-owner calls below treat as success.
            LastSdkError = 1

            'ログイン処理
            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))
            ' Failures in Connect, Login or GetSupportFunction return before the Try below, so no
            ' unlock runs for them; Login and GetSupportFunction failures close their own session.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            If Not Login(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.LOGIN
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If
            'ログイン後 sleep時間
            If Me.AFTER_LOGIN_WAIT <> 0 Then
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
            If Not GetSupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            '書き込み処理
            Try
                '【デバイスロック】
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                RaiseEvent NextProgress(40)
                '-------------------------------
                '排他制御
                '-------------------------------
                If Not GetAdminDataCommon() Then
                    Return False
                End If
                If Not GetAuthData() Then
                    Return False
                End If

                ' Rejects the write if the B02 authentication no longer equals the copy taken in
                ' Execute, so settings changed in the meantime are not overwritten.
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
                ' Old and new settings must share the same security mode; a mismatch is reported
                ' as a conflict rather than written.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                ' Market area must also match between old and new settings.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                'スーパーバックアップをとる
                RaiseEvent NextProgress(50)
                ' The path is set before saving so that, if the save or any later step fails, the
                ' Finally block marks this file for restore.
                strSuperBackupPath = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress, CBackupConst.EFunctionType.AllFunction)
                Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(m_DeviceManagementInfo.ToBackupDeviceManagementInfo, m_targetDevice, CBackupConst.EFunctionType.AllFunction)
                bFlg = CBackupDataFactory.SaveWithCryptoTo(backupContainer, strSuperBackupPath, m_CryptoKey)
                If bFlg = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If
                ' Restores DeviceData from the snapshot so that the writes below use the settings
                ' captured when Execute started.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)

                ' The reserve flag passed to RegistUserAuthSetting is False only when the old
                ' authentication mode is server-based.
                Dim bReservFlag As Boolean = True
                If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                    bReservFlag = False
                End If

                ' BOXタイプ公開化処理
                If ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '設定データを認証強化レベルと合わせる
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                bFlg = SetAuthPermanentSetting(m_targetDevice)
                If (bFlg = False) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' Existing tracks and users are deleted only when the new setting uses them, and
                ' are then re-registered from the new collections below.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    bFlg = DeleteTrackAll()
                    If bFlg = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    bFlg = DeleteUserAll()
                    If bFlg = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If


                ' Maps old track IDs to renumbered ones; it stays empty unless both the old and
                ' new settings use track management, so updateLinkTrackID then leaves user track
                ' IDs as they are.
                Dim hashtable As New Hashtable()
                If (isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
                    AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    ' Renumbering runs before the account/password conversion and registration, so
                    ' tracks are sent with IDs 1..n.
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, hashtable)
                    convertTrackData(m_targetDevice)
                    bFlg = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If bFlg = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)
                    bFlg = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If bFlg = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' Users are re-registered only when both the old and new settings have user
                ' authentication on.
                If (isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) _
                    AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then

                    ' With track management on, users keep their track link under its new ID;
                    ' otherwise the link is blanked.
                    If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, hashtable)
                    Else
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, hashtable)
                    End If

                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)
                    RaiseEvent NextProgress(80)
                    bFlg = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, bReservFlag)
                    If bFlg = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    bFlg = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If bFlg = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' Boxes still marked Private in the old box list are returned to the user
                    ' recorded as their creator.
                    bFlg = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                    If bFlg = False Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                ' After all writes succeed the backup is no longer needed; clearing the path keeps
                ' the Finally block from flagging it for restore.
                File.Delete(strSuperBackupPath)
                strSuperBackupPath = ""

                ' Re-reads authentication and boxes from the device so the result reflects what
                ' the device actually stored.
                bFlg = GetAuthData()
                If bFlg = False Then
                    Return False
                End If
                RaiseEvent NextProgress(98)

                If GetBoxData(System.Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If

                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                Return True

            Catch ex As Exception
                'None
            Finally

                Try
                    ' Only failures reach this branch; if the backup file exists, its name
                    ' (without folder) is recorded so a super restore can use it.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If Not strSuperBackupPath.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fi As New FileInfo(strSuperBackupPath)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                        End If

                        ' Conflict errors come from comparisons made here, so they are logged
                        ' directly; other errors fetch the SDK's last error details.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                                ESDKLIBERROR.CONFLICT_MARKETAREA, _
                                ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                                ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select

                    End If

                    ' デバイスアンロック
                    ExitDeviceLock()

                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Logout()

                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    DisConnect()

                    ' 終了処理
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    myLogger.Close()
                    ' Drops the SDK handle, so a new Connect and Login are needed before this
                    ' object talks to the device again.
                    m_sdk = Nothing
                Catch ex As Exception
                    '処理なし
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Converts track data only when the simple track mode flips between Account and Password;
        ''' any other pair leaves tracks untouched.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As CDevice)
            Dim bConvertMode As Boolean = False
            Dim OldMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim NewMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If OldMode = CAuthSetting.ETrackModeSimple.Account AndAlso NewMode = CAuthSetting.ETrackModeSimple.Password Then
                bConvertMode = True
            ElseIf OldMode = CAuthSetting.ETrackModeSimple.Password AndAlso NewMode = CAuthSetting.ETrackModeSimple.Account Then

                bConvertMode = True
            End If

            If Not bConvertMode Then
                Return
            End If

            Dim trackInfos As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            Dim i As Integer = 0
            While i < trackInfos.Count
                ' To Account mode the password becomes the name and the info is cleared; to
                ' Password mode the name becomes both password and info. For example, a track
                ' named "A" going to Password mode ends with password "A" and info "A".
                If NewMode = CAuthSetting.ETrackModeSimple.Account Then
                    trackInfos.Item(i).TrackSetting.TrackName = trackInfos.Item(i).TrackSetting.TrackPassword
                    trackInfos.Item(i).TrackSetting.TrackInfo = ""
                Else
                    trackInfos.Item(i).TrackSetting.TrackPassword = trackInfos.Item(i).TrackSetting.TrackName
                    trackInfos.Item(i).TrackSetting.TrackInfo = trackInfos.Item(i).TrackSetting.TrackName
                End If
                i += 1
            End While
        End Sub

        ''' <summary>
        ''' Returns False at the first box the device refuses; boxes after it are not changed, and
        ''' the device's status code is kept in LastSdkError.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                ByVal oUserInfoCollection As CUserInfoCollection) As Boolean

            Dim FuncResult As Boolean = True

            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim userboxinfo As CBoxInfo = oUserBoxList(index)
                If userboxinfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    ' The new owner is the box's recorded creator, registered as a general user.
                    Dim ChangeBoxOwner As String = userboxinfo.CreateInf.UserName

                    'boxtype = private
                    Dim pIn_BoxOwner As New cChangeBoxOwnerIPData
                    pIn_BoxOwner.BoxType = eComBoxType.UserBox
                    pIn_BoxOwner.NewBoxOwnerInf.AccessInf.BoxID = System.Convert.ToInt64(userboxinfo.BoxID)
                    pIn_BoxOwner.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.GeneralUser
                    pIn_BoxOwner.NewBoxOwnerInf.OwnerInf.UserName = ChangeBoxOwner
                    Dim pOut_BoxOwner As New cChangeBoxOwnerOPData
                    Dim opiniaon As Integer
                    Dim result As Integer

                    myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(pIn_BoxOwner))
                    result = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(pIn_BoxOwner, pOut_BoxOwner, opiniaon)
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(pOut_BoxOwner))
                    ' Success is judged by the status out-parameter equal to 1, not by the call's
                    ' return value.
                    If opiniaon <> 1 Then
                        LastSdkError = opiniaon
                        FuncResult = False
                        log("ChangeBoxTypeToPrivate", False, userboxinfo.BoxID, ChangeBoxOwner)
                        Exit For
                    Else
                        log("ChangeBoxTypeToPrivate", True, userboxinfo.BoxID, ChangeBoxOwner)
                    End If
                End If
            Next

            Return FuncResult
        End Function

        ''' <summary>
        ''' Mirrors ChangeBoxTypeToPrivate but hands every private box to the box superuser named
        ''' "Public"; it stops at the first refusal.
        ''' </summary>
        Protected Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim FuncResult As Boolean = True

            Dim opiniaon As Integer
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim userboxinfo As CBoxInfo = oUserBoxList(index)
                If userboxinfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    Dim pIn_BoxOwner As New cChangeBoxOwnerIPData
                    pIn_BoxOwner.BoxType = eComBoxType.UserBox
                    pIn_BoxOwner.NewBoxOwnerInf.AccessInf.BoxID = System.Convert.ToInt64(userboxinfo.BoxID)
                    pIn_BoxOwner.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.BoxSuperUser
                    pIn_BoxOwner.NewBoxOwnerInf.OwnerInf.UserName = "Public"
                    Dim pOut_BoxOwner As New cChangeBoxOwnerOPData
                    Dim result As Integer

                    myLogger.XmlLog("ChangeBoxTypeToPublic_In", XmlSerializeToString(pIn_BoxOwner))
                    result = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(pIn_BoxOwner, pOut_BoxOwner, opiniaon)
                    myLogger.XmlLog("ChangeBoxTypeToPublic_Out", XmlSerializeToString(pOut_BoxOwner))
                    If opiniaon <> 1 Then
                        LastSdkError = opiniaon
                        FuncResult = False
                        log("ChangeBoxTypeToPublic", False, userboxinfo.BoxID, "Public")
                        Exit For
                    Else
                        log("ChangeBoxTypeToPublic", True, userboxinfo.BoxID, "Public")
                    End If
                End If
            Next
            Return FuncResult
        End Function

        ''' <summary>
        ''' Gives tracks IDs "1", "2", … in collection order, on both the setting and the counter,
        ''' and marks each as modified so it is sent again. For example, old IDs "5" and "9" become
        ''' "1" and "2", and the table maps "5" to "1" and "9" to "2"; a repeated old ID keeps only
        ''' the last mapping.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)

            For CollectNo As Integer = 0 To oTrackInfoCollection.Count - 1
                'for convert format.
                Dim currentTrackID As String = oTrackInfoCollection(CollectNo).TrackSetting.TrackID
                Dim strTrackID As String = (CollectNo + 1).ToString

                oTrackInfoCollection(CollectNo).TrackSetting.TrackID = strTrackID
                oTrackInfoCollection(CollectNo).TrackCounter.TrackID = strTrackID
                oTrackInfoCollection(CollectNo).EditFlag = CEnumDefine.EEditFlag.Modified

                oTrackIDLinkTable(currentTrackID) = strTrackID
            Next

        End Sub

        ''' <summary>
        ''' Rewrites a user's track ID through the table; empty IDs and IDs not in the table stay
        ''' unchanged.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)

            For CollectNo As Integer = 0 To oUserInfoCollection.Count - 1
                Dim CurrentTrackId As String = oUserInfoCollection(CollectNo).AuthUserSetting.TrackID
                If (CurrentTrackId IsNot Nothing AndAlso Not CurrentTrackId.Equals("") AndAlso oLinkHash.ContainsKey(CurrentTrackId)) Then
                    oUserInfoCollection(CollectNo).AuthUserSetting.TrackID = System.Convert.ToString(oLinkHash(CurrentTrackId))
                End If
            Next

        End Sub

        ''' <summary>
        ''' Blanks every user's track ID and name; the table argument is not read.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, _
                                   ByVal oLinkHash As Hashtable)
            For CollectNo As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection(CollectNo).AuthUserSetting.TrackID = ""
                oUserInfoCollection(CollectNo).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' Gives users auth numbers "1", "2", … in collection order on both setting and counter,
        ''' and marks each as modified.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            For CollectNo As Integer = 0 To oUserInfoCollection.Count - 1
                Dim strAuthNo As String = (CollectNo + 1).ToString
                oUserInfoCollection(CollectNo).AuthUserSetting.AuthNo = strAuthNo
                oUserInfoCollection(CollectNo).AuthCounter.AuthNo = strAuthNo
                oUserInfoCollection(CollectNo).EditFlag = CEnumDefine.EEditFlag.Modified
            Next
        End Sub

        ''' <summary>
        ''' Returns the result copy, not the target passed to the constructor; it is filled in only
        ''' after a successful Execute.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Form)
                m_Parent = value
            End Set
        End Property

        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                m_LastSdkError = value
            End Set
        End Property

        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True if any of the full backup, user settings or security settings functions is set to
        ''' load in Full mode.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            If (isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.BackupFullFunction)) Then
                Return True
            End If
            If (isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.UserSettings)) Then
                Return True
            End If
            If (isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.SecuritySettings)) Then
                Return True
            End If
            Return False
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' A function counts only when loading is enabled and its option is Full.
            Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If (loadConfig.DoLoad AndAlso loadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Full) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Raises the pause event first, then disables the parent form on its UI thread through
        ''' Invoke.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        ''' <summary>
        ''' Reverses progressSuspend in the opposite order: the form is re-enabled before the resume
        ''' event is raised.
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Empty until a logger exists.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        ''' <summary>
        ''' Signature matches ParentEnable so Control.Invoke can marshal the call with one Boolean
        ''' argument.
        ''' </summary>
        Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
    End Class

End Namespace
