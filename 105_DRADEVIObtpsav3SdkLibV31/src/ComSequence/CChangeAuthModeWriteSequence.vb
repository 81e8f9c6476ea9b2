' Switches a device's authentication mode over one SDK session and returns a rebuilt copy of the
' device. Execute snapshots the target device's two data sets, calls WriteDeviceInfo, and on
' success assembles m_ResultDevice from the snapshot and the freshly read parts. WriteDeviceInfo
' connects, logs in and locks the device, then works through a fixed order. It re-reads and checks
' for conflicts, saves an encrypted backup, makes boxes public, writes the auth setting, and
' deletes and re-registers tracks and users. It then reassigns box owners and re-reads the device.
' DeviceDataB02 holds the old settings and DeviceData the new ones, as convertTrackData's variable
' names show. The Finally block always unlocks, logs out, disconnects and closes the log, and on
' error keeps the backup file name for a later restore.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Util
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports System.IO
Imports System.Threading

Namespace ComSequence

    ''説明   :認証切り替え書き込み実行クラス
    ''備考   :
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region " Delegate "

        ''' <summary>
        ''' Signature of ParentEnable, so progressSuspend and progressResume can marshal it onto the
        ''' parent form's thread through Invoke.
        ''' </summary>
        Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

#End Region

#Region " Event "

        Public Event OnProgress(ByVal percentage As Integer)

#End Region

#Region " Constructor "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">対象の機器情報(CDevice)</param>
        ''' <param name="_LogFolder">ログファイル保存先</param>
        ''' <param name="_DataFolder">データフォルダ</param>
        ''' <param name="_CryptoKey">書き込み暗号キー</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            ' The base sequence takes the log and data folders; m_DataFolder later decides where
            ' WriteDeviceInfo writes its backup file.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub
#End Region

#Region " Public Method "

        ''' <summary>
        ''' 実行処理です。
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the Windows Forms message loop process pending messages before the long,
            ' blocking device session starts.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
            End If

            ' m_ResultDevice starts as a plain copy of the target, which is what Device returns if
            ' the write fails.
            m_ResultDevice = m_targetDevice.Copy()
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' Two snapshots: m_BeforeDeviceData (old data) is later compared with re-read
            ' authentication to detect conflicts, and m_AfterDeviceData (new data) is copied back
            ' into DeviceData just before writing.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            ' Blocks until the whole connect-write-disconnect run ends; NextProgress rises from 20
            ' to 98 inside it.
            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)

            ' On success the result is rebuilt from the old snapshot, then Authentication,
            ' DeviceBox and Address are taken from the target's DeviceDataB02, which
            ' WriteDeviceInfo refilled after writing. AdminDeviceInfo is taken from the target
            ' device itself.
            If m_ExecuteResult = True Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                ' DeviceDataB02 is set last so it matches the rebuilt DeviceData exactly,
                ' replacing the Authentication that WriteDeviceInfo had already copied into it.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If
            ' Raised on success and failure alike, after the result device is final.
            RaiseEvent TakEnd()
        End Sub
#End Region

#Region " Protected Method "

        ''' <summary>
        ''' 機器データの書き込みを行います。
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function WriteDeviceInfo() As Boolean
            '***変数定義
            Dim backupFile As String = ""

            ' Holds the outcome of each write step in turn; a False at any step returns at once,
            ' and the Finally block still runs for returns inside the Try.
            Dim result As Boolean

            LastError = ESDKLIBERROR.NO_ERROR
            ' 1 is the code the SDK box-owner calls below treat as success, so LastSdkError starts
            ' in the success state.
            LastSdkError = 1

            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))
            ' Steps before the Try clean up by themselves on failure, since the Finally block only
            ' covers the locked part.
            If Connect(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)

            ' Login failure disconnects and closes the log here, because no Finally applies yet.
            If Login(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.LOGIN
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            ' A non-zero AFTER_LOGIN_WAIT counts as True and pauses that many milliseconds; the
            ' same pause separates unlock, logout and disconnect in Finally.
            If (AFTER_LOGIN_WAIT) Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' Without the supported-function list the sequence logs out and disconnects before
            ' touching the lock.
            If GetSupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            'ロック実行
            Try
                ' From here on every exit goes through the Finally block, which releases the lock
                ' with ExitDeviceLock.
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                RaiseEvent NextProgress(40)

                '機器からデータを取得

                If GetAdminDataCommon() = False Then
                    Return False
                End If
                ' Re-reads admin and auth data so the checks below can compare what the device
                ' holds now against the snapshot taken in Execute; any difference means the data
                ' changed and the write is refused.
                If GetAuthData() = False Then
                    Return False
                End If

                'チェック
                If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The old and new data must agree on the security setting; a mismatch stops the
                ' switch with CONFLICT_SECURITY_MODE.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals( _
                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                ' The market area must also be equal in both data sets, otherwise
                ' CONFLICT_MARKETAREA.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals( _
                m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                RaiseEvent NextProgress(50)

                'backupファイル
                backupFile = Me.m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress, CBackupConst.EFunctionType.systemsetting)
                'システムバックアップ
                Dim backup As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.systemsetting)

                ' The backup holds the system settings of the device before any write, is saved
                ' under a name built from the host address, and is encrypted with m_CryptoKey. On
                ' a failure it stays on disk and its name is handed to SuperRestoreInfo in
                ' Finally. After saving, DeviceData is reset from the Execute snapshot, so values
                ' changed since then by the reads above are dropped.
                result = CBackupDataFactory.SaveWithCryptoTo(backup, backupFile, m_CryptoKey)
                If result = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                'コピーバックアップ
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                ' When the old mode used an authentication server, user passwords are not set when
                ' users are registered below.
                Dim enableSetAuthPassword As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
                    enableSetAuthPassword = False
                End If

                '2011/07/04 MPL_List -> MPL_Address   2.22_to_be_merged_in_3.2 -> MergeFromPF_2.22 ----------
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' ChangeBoxTypeToPublic stops at the first box the SDK refuses, so boxes after
                    ' it keep their previous owners.
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If
'--------add Merge-----------------
                CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, Me.m_targetDevice.DeviceData.Authentication.AuthSetting)
                ' By now no Private or Group box still names a user or track owner, so the deletes
                ' below can remove all users and tracks. ForceChangeForSecurityHigh is given the
                ' old security setting and the new auth setting just before that auth setting is
                ' written.
                result = SetAuthPermanentSetting(m_targetDevice)
                If result = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Existing tracks are cleared only when the new setting uses track management, so
                ' they can be registered afresh.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    result = DeleteTrackAll()
                    If result = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Likewise all users are deleted only when the new setting uses user
                ' authentication.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    result = DeleteUserAll()
                    If result = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Maps old track ID to new track ID; it stays empty unless both old and new
                ' settings use track management.
                Dim oTrackIDLinkTable As New Hashtable

                ' Example: tracks with IDs "5" and "9" become "1" and "2", and the table holds
                ' {"5"→"1", "9"→"2"} for updateLinkTrackID.
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    'oTrackIDLinkTable     TrackIDの一時退避(Key:旧ID Value:新ID)
                    'TrackIDの再採番
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)
                    ' Runs after renumbering and before registration, so the rewritten names and
                    ' passwords are what RegistTrackSetting sends.
                    Call Me.convertTrackData(m_targetDevice)
                    result = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If result = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    ' Counters go after the tracks themselves, using the renumbered IDs that
                    ' renumberTrackID also wrote into TrackCounter.
                    result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If result = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                '2011/07/12 TrackManagement:OFF LocalDevice:ON -> TrackManagement:OFF LocalDevice:OFF->UserID disabled  2.22_to_be_merged_in_3.2 -> MergeFromPF_2.22
                '################################################################################################################################
                '新しいiBのLocalDevice認証がONのとき
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                    ' When the new setting uses tracks, users' track IDs follow the renumbering;
                    ' otherwise their track ID and name are cleared. If the old setting had no
                    ' track management the table is empty, and updateLinkTrackID leaves every ID
                    ' unchanged.
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                        'Trackの連番に対応
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                    Else
                        ' oLinkHash is passed but clearLinkTrack blanks every user regardless of
                        ' its contents.
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                    End If
                    'AuthNoの再採番
                    Call Me.renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                    RaiseEvent NextProgress(80)
                    ' Users are registered with AuthNo values 1..n from renumberAuthNo, and with
                    ' passwords only when enableSetAuthPassword stayed True.
                    result = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, enableSetAuthPassword)

                    If result = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' User counters follow registration so they attach to the newly numbered
                    ' users.
                    result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If result = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    '062218
                    '#################################################################################################################################

                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") = True _
                    OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") = True Then
                        ' Extra user auth data is written only when the old device's auth method
                        ' is exactly "BiometricAuth" or "CardAuth"; any other method skips this
                        ' step.
                        result = SetUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                        If result = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If


                    ' In server mode, box owners are matched to servers by server name through the
                    ' three-argument overload; otherwise every owner gets server index 1.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
                        'ServerAuthMode の場合はサーバ名に応じて新しいBOX のオーナを変更
                        'MPLから移植した関数にバグがあったため、ServerAuthMode以外にも影響が及ぶため、条件を追加 2011/08/16
                        result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    Else
                        result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                    End If
                    If result = False Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    '0804
                    result = RegistPublicUserSetting(CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice))
                    ' A failure to register the public-user setting is reported with the same
                    ' SET_AUTHSETTING code as the auth-setting write above.
                    If result = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' Any simple track mode other than None gives Group boxes back to their tracks,
                ' whether or not user authentication ran.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    'ChangeBoxTypeToGroup 追加　2013/02/01
                    '2011/07/01 MPL_List -> MPL_Address  2.22 -> MergeFromPF_2.22 ----------
                    'SimpleMode の場合は トラックモードのBOX のオーナを変更
                    result = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If result = False Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                    '2011/07/01 -------------------------------------------------
                End If

                ' Reaching this point means every write succeeded, so the backup file is deleted
                ' before the re-reads.
                RaiseEvent NextProgress(90)

                'TempBackupファイルの削除
                System.IO.File.Delete(backupFile)

                ' The re-reads refresh DeviceDataB02 for the result device; a failure here still
                ' returns False.
                result = GetAuthData()
                If result = False Then
                    Return False
                End If
                ' Address data is re-read only when the management info has the address-list
                ' function loaded.
                If Me.m_DeviceManagementInfo.IsLoadFunction((EFunction.addressList)) Then
                    result = GetAddressData()
                    If result = False Then
                        Return False
                    End If
                End If

                ' MaxNumberOfBox is a value from the old box configuration and is converted to
                ' Int32 as the number of boxes to read.
                RaiseEvent NextProgress(98)

                'Userbox
                result = GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))
                If result = False Then
                    Return False
                End If

                '取得したAuthData データを設定
                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                'Addressデータも取得したattrデータを設定
                If Me.m_DeviceManagementInfo.IsLoadFunction((EFunction.addressList)) = True Then
                    ' Box names in abbreviation and program-key address entries are refreshed from
                    ' the re-read box list before the address data goes into the result.
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If
                ' The Finally block still runs after this Return; LastError is NO_ERROR here, so
                ' the log footer reports success.
                Return True
            Catch ex As Exception
            Finally
                ' The inner Try swallows any exception from cleanup, so a failing logout or
                ' disconnect cannot replace the function's result. An exception in the outer Try
                ' is also swallowed, and the function then returns False, the Boolean default.
                Try
                    ' On any recorded error, the backup's file name is stored in SuperRestoreInfo,
                    ' but only if backupFile was set, which happens once the conflict checks have
                    ' passed.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        'バックアップファイルの保持
                        If backupFile.Equals("") = False Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim info As New FileInfo(backupFile)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = info.Name
                        End If

                        'SDKの失敗原因を把握する 
                        Select Case LastError
                            ' The four conflict codes come from local comparisons, not SDK calls,
                            ' so they only log "ConflictData"; every other code fetches the last
                            ' SDK error detail.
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

                    ' Unlock, logout and disconnect run in this order for every exit from the
                    ' locked part, with the login wait between them.
                    ExitDeviceLock()
                    If (AFTER_LOGIN_WAIT) Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Logout()
                    If (AFTER_LOGIN_WAIT) Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    DisConnect()

                    ' The footer depends only on LastError, not on the Boolean returned.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    myLogger.Close()
                    ' The box-owner helpers below cast m_sdk, so they can only run before this
                    ' point inside a session.
                    m_sdk = Nothing
                Catch ex_ As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' 認証モードがシンプルモードだったらトラックモードの値コピー
        ''' </summary>
        ''' <param name="device"></param>
        ''' <remarks></remarks>
        Private Sub convertTrackData(ByVal device As CDevice)
            ' Works only on DeviceData's track collection; DeviceDataB02 is read only for the old
            ' mode.
            Dim oldMode = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim isMatch As Boolean = False
            Dim newMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            ' Only a switch between Password mode and Account mode changes anything; any other
            ' combination returns at once.
            If oldMode = CAuthSetting.ETrackModeSimple.Password AndAlso newMode = CAuthSetting.ETrackModeSimple.Account Then
                isMatch = True
            End If
            If oldMode = CAuthSetting.ETrackModeSimple.Account AndAlso newMode = CAuthSetting.ETrackModeSimple.Password Then
                isMatch = True
            End If
            If isMatch = False Then
                Exit Sub
            End If

            Dim trackInfos As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            For i As Integer = 0 To trackInfos.Count - 1
                ' Switching to Password mode, the name takes the password and the info is cleared.
                ' Switching to Account mode, the password and info both take the name. For example, a
                ' track named "A" with password "x" becomes name "x" after a switch to
                ' Password mode.
                If newMode = CAuthSetting.ETrackModeSimple.Password Then
                    trackInfos(i).TrackSetting.TrackName = trackInfos(i).TrackSetting.TrackPassword
                    trackInfos(i).TrackSetting.TrackInfo = ""
                Else
                    '0926-1033
                    trackInfos(i).TrackSetting.TrackPassword = trackInfos(i).TrackSetting.TrackName
                    ' Example: a track named "A" switched to Account mode gets password "A" and
                    ' info "A".
                    trackInfos(i).TrackSetting.TrackInfo = trackInfos(i).TrackSetting.TrackName
                End If
            Next
        End Sub

        '''<summary>
        ''' local用のBOXオーナー変更
        '''</summary>
        '''<param name="oUserBoxList"></param>
        '''<remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                          ByVal oUserInfoCollection As CUserInfoCollection) As Boolean
            ' Returns True unless an SDK call fails; an empty box list or one with no Private box
            ' also returns True.
            ChangeBoxTypeToPrivate = True

            '################################################################################################
            'HACK: BOXに登録されているユーザ名から新しいBOXのほうでIDがあるかさがす
            '      新しいiBのIDでないとStill used ER54201J が発生する
            '      ただしLocalDevice認証の場合はユーザ削除の際に履歴ユーザBOXは必ず削除されるため
            '      この処理は不要である
            '(11.03.02)


            Dim boxowner As String
            Dim int_err_code As Integer
            ' Iterates the old box list, whose attributes still read "Private" even after
            ' ChangeBoxTypeToPublic, so it finds the boxes to give back to their creators.
            For idx As Integer = 0 To oUserBoxList.Count - 1
                Dim UserBox As CBoxInfo = oUserBoxList(idx)
                If UserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                    boxowner = UserBox.CreateInf.UserName

                    Dim CBOI As New cChangeBoxOwnerIPData
                    CBOI.BoxType = eComBoxType.USER_BOX
                    CBOI.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(UserBox.BoxID)
                    CBOI.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.INDIVIDUAL
                    CBOI.NewBoxOwnerInf.OwnerInf.UserName = boxowner
                    ' Server index 1 and track ID 1 are fixed here, as in ChangeBoxTypeToPublic
                    ' for Private boxes.
                    CBOI.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    CBOI.NewBoxOwnerInf.OwnerInf.TrackID = 1

                    '0929-1031 OutData, OutErrorCodeはメソッド実行後にセットされる
                    Dim CBOO As New cChangeBoxOwnerOPData
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(CBOI))
                    Dim retval As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(CBOI, CBOO, int_err_code)
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(CBOO))

                    ' Success is judged by the SDK's error code out-parameter, 1 meaning success,
                    ' not by the return value.
                    If int_err_code <> 1 Then
                        LastSdkError = int_err_code
                        ChangeBoxTypeToPrivate = False
                        log("ChangeBoxTypeToPrivate", False, UserBox.BoxID, boxowner)
                        ' Stops at the first failure; boxes after it stay public, and LastSdkError
                        ' keeps that box's code.
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate", True, UserBox.BoxID, boxowner)
                End If
            Next

            '################################################################################################
        End Function

        ''' <summary>
        ''' ServerName対応
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oAuthenticationServerInfoList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' CResolveOldDeviceDataUtility.ResolveOldVersionUnmatchBoxOwnerData で プリンター認証に切り替えた場合、
        ''' BOX オーナーに一致するユーザー名がないと Still user ER54201J になり、書き込み失敗になる
        ''' HACK: 例外的にここに置いておく
        ''' </remarks>
        Protected Function ChangeBoxTypeToPrivate( _
            ByVal oUserBoxList As CUserBoxList, _
            ByVal oUserInfoCollection As CUserInfoCollection, _
            ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            Dim boxowner As String
            Dim int_err_code As Integer
            Dim cbo_in As New cChangeBoxOwnerIPData
            Dim cbo_out As cChangeBoxOwnerOPData
            Dim int_result As Integer
            Dim serverIndex As Int16
            ' Maps server name to server index; only entries with IsEntry set are added, and a
            ' repeated name keeps the later index.
            Dim serverTable As New Hashtable()
            Dim serverInfo As CAuthenticationServerInfo
            For Each serverInfo In oAuthenticationServerInfoList
                If serverInfo.IsEntry Then
                    serverTable(serverInfo.ServerName) = Convert.ToInt16(serverInfo.Index)
                End If
            Next

            ' Returns True when nothing fails, including when every box is skipped.
            ChangeBoxTypeToPrivate = True

            Dim idx As Integer

            For idx = 0 To oUserBoxList.Count - 1
                Dim UserBox As CBoxInfo = oUserBoxList(idx)
                ' Boxes with no server name, or with a name not in the table, are skipped and stay
                ' public.
                If UserBox.ServerName IsNot Nothing AndAlso Not "".Equals(UserBox.ServerName) Then
                    'オーナー情報に記録されているサーバ名に対応するサーバインデックスをデバイスに設定されているサーバ設定から探し出す
                    If (serverTable.Contains(UserBox.ServerName)) Then
                        serverIndex = Convert.ToInt16(serverTable(UserBox.ServerName))
                    Else
                        '見つからない場合はスキップする
                        Continue For
                    End If
                    ' The server check comes first, so a Private box whose server is not
                    ' registered is never reassigned.
                    If UserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                        boxowner = UserBox.CreateInf.UserName

                        cbo_in = New cChangeBoxOwnerIPData
                        cbo_in.BoxType = eComBoxType.USER_BOX
                        cbo_in.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64((UserBox.BoxID))
                        cbo_in.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.INDIVIDUAL
                        cbo_in.NewBoxOwnerInf.OwnerInf.UserName = boxowner
                        ' Unlike the two-argument overload, the server index comes from the table
                        ' instead of the fixed 1.
                        cbo_in.NewBoxOwnerInf.OwnerInf.ServerIndex = serverIndex
                        cbo_in.NewBoxOwnerInf.OwnerInf.TrackID = 1
                        cbo_out = New cChangeBoxOwnerOPData

                        '0929-1031 OutData, OutErrorCodeはメソッド実行後にセットされる
                        myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(cbo_in))
                        int_result = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(cbo_in, cbo_out, int_err_code)
                        myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(cbo_out))

                        ' Same rule as above: error code 1 is success, and the first failure ends
                        ' the loop.
                        If int_err_code <> 1 Then
                            LastSdkError = int_err_code
                            ChangeBoxTypeToPrivate = False
                            log("ChangeBoxTypeToPrivate", False, UserBox.BoxID, boxowner)
                            Exit For
                        End If
                        log("ChangeBoxTypeToPrivate", True, UserBox.BoxID, boxowner)
                    End If
                End If
            Next
        End Function

'--------------------------------------------------------------
'2011/07/01 MPL_List -> MPL_Address  2.22_to_be_merged_in_3.2 -> MergeFromPF_2.22
'                Group  Private





        ''' <summary>
        ''' 旧iB　TrackManagement認証モードより継承したGroupモードBOXのオーナー変更 2010/06/19
        ''' （COMと異なり、合わせたGroupデータをPFでも書き込む。書き込まないと、PFのBackup/Restore時にData Integrityが発生する）
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            ' Returns True unless the SDK rejects a box; boxes other than Group are left alone.
            ChangeBoxTypeToGroup = True
            For idx As Integer = 0 To oUserBoxList.Count - 1
                Dim UserBox As CBoxInfo = oUserBoxList(idx)
                If UserBox.ComInf.BoxAttribute.Attribute = "Group" Then
                    Dim trackID As String = UserBox.TrackID

                    Dim CBOI As New cChangeBoxOwnerIPData
                    CBOI.BoxType = eComBoxType.USER_BOX
                    CBOI.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(UserBox.BoxID)
                    CBOI.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.GROUP
                    ' The track ID string doubles as the group owner's name. Convert.ToInt64
                    ' throws on a non-numeric TrackID, and WriteDeviceInfo's Catch then ends the
                    ' run with False.
                    CBOI.NewBoxOwnerInf.OwnerInf.UserName = UserBox.TrackID
                    CBOI.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    CBOI.NewBoxOwnerInf.OwnerInf.TrackID = Convert.ToInt64(UserBox.TrackID)

                    '0929-1031 OutData, OutErrorCodeはメソッド実行後にセットされる
                    Dim CBOO As New cChangeBoxOwnerOPData
                    Dim int_err_code As Integer
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(CBOI))
                    Dim retval As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(CBOI, CBOO, int_err_code)
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(CBOO))

                    ' On failure LastSdkError keeps the SDK code and the remaining Group boxes are
                    ' not processed.
                    If int_err_code <> 1 Then
                        LastSdkError = int_err_code
                        ChangeBoxTypeToGroup = False
                        log("ChangeBoxTypeToPrivate_Group", False, UserBox.BoxID, trackID)
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate_Group", True, UserBox.BoxID, trackID)
                End If
            Next
        End Function

        '###############################################################################################################以下　'local 2011/07/01 ----------

        ''' <summary>
        ''' PrivateBox,GroupBoxをPublicに変更 2010/06/02
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            ' Reads the old box list, so it acts on boxes that were Private or Group before the
            ' switch.
            ChangeBoxTypeToPublic = True
            For idx As Integer = 0 To oUserBoxList.Count - 1
                Dim UserBox As CBoxInfo = oUserBoxList(idx)
                ' Both kinds get the PUBLIC owner "Public" with server index 1; other attributes
                ' are skipped.
                If UserBox.ComInf.BoxAttribute.Attribute = "Private" OrElse UserBox.ComInf.BoxAttribute.Attribute = "Group" Then
                    Dim CBOI As New cChangeBoxOwnerIPData
                    CBOI.BoxType = eComBoxType.USER_BOX
                    CBOI.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(UserBox.BoxID)
                    CBOI.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.PUBLIC
                    CBOI.NewBoxOwnerInf.OwnerInf.UserName = "Public"
                    CBOI.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    ' Private boxes go out with track 1, Group boxes keep their own numeric track
                    ' ID.
                    If UserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                        CBOI.NewBoxOwnerInf.OwnerInf.TrackID = 1
                    Else   'Group
                        CBOI.NewBoxOwnerInf.OwnerInf.TrackID = Convert.ToInt64(UserBox.TrackID)
                    End If

                    '0929-1031 OutData, OutErrorCodeはメソッド実行後にセットされる
                    Dim CBOO As New cChangeBoxOwnerOPData
                    Dim int_err_code As Integer
                    myLogger.XmlLog("ChangeBoxTypeToPublic_In", XmlSerializeToString(CBOI))
                    Dim retval As Integer = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(CBOI, CBOO, int_err_code)
                    myLogger.XmlLog("ChangeBoxTypeToPublic_Out", XmlSerializeToString(CBOO))

                    ' As in the other helpers, only an error code of 1 counts as success, and the
                    ' first failure ends the loop.
                    If int_err_code <> 1 Then
                        LastSdkError = int_err_code
                        ChangeBoxTypeToPublic = False
                        log("ChangeBoxTypeToPublic", False, UserBox.BoxID, "Public")
                        Exit For
                    End If
                    log("ChangeBoxTypeToPublic", True, UserBox.BoxID, "Public")
                End If
            Next
        End Function

        '###############################################################################################################以上

        '''<summary>
        ''' Access系に合わせるため 2010/06/30
        '''</summary>
        '''<param name="oTrackInfoCollection"></param>
        '''<remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            ' Renumbers tracks 1..n in collection order. It writes the same ID into both
            ' TrackSetting and TrackCounter and marks each track Modified.
            Dim i As Integer, newTrackID As String, IDdata As String
            For i = 0 To oTrackInfoCollection.Count - 1
                IDdata = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                ' Index 0 gets "1", index 1 gets "2", and so on, whatever the old IDs were.
                newTrackID = (i + 1).ToString
                oTrackInfoCollection.Item(i).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection.Item(i).EditFlag = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                ' A repeated old ID keeps only the last new ID in the table.
                oTrackIDLinkTable(IDdata) = newTrackID  'constPassiveには必要ない
            Next
        End Sub

        ''' <summary>
        ''' 認証切り替えでUserInfo DataのTrackID情報をTrack再採番に合わせて更新。 2010/06/30
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash"></param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            Dim i As Integer, IDdata As String
            For i = 0 To oUserInfoCollection.Count - 1
                IDdata = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                ' Users with no track ID are left as they are.
                If IDdata Is Nothing OrElse IDdata.Equals("") Then Continue For
                ' IDs missing from the table stay unchanged, so an empty table leaves every user
                ' as before.
                If oLinkHash.ContainsKey(IDdata) = True Then
                    oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(IDdata))
                End If
            Next
        End Sub

        ''' <summary>
        ''' 認証切り替えでUserInfoからTrackID,Name削除 2010/10/29
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash">Hashtable</param>
        ''' <remarks></remarks>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Blanks track ID and name for every user in the collection.
            Dim i As Integer
            For i = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(i).AuthUserSetting.TrackName = ""   'TrackNameにパススワードが入っているため クリア
            Next
        End Sub

        ''' <summary>
        ''' Gives users AuthNo values 1..n in collection order, in both AuthUserSetting and
        ''' AuthCounter, and marks each one Modified.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            Dim i As Integer, newAuthNo As String
            For i = 0 To oUserInfoCollection.Count - 1
                newAuthNo = (i + 1).ToString
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = newAuthNo
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = newAuthNo
                oUserInfoCollection.Item(i).EditFlag = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified 'for supp
            Next
        End Sub

#End Region

#Region " Member Variable "
        ''' <summary>
        ''' Set by Execute and exposed through Device.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key used only to encrypt the system backup file in WriteDeviceInfo.
        ''' </summary>
        Private m_CryptoKey As String
#End Region

#Region " Property "
        ''' <summary>
        ''' Returns the device rebuilt by Execute; reading it before Execute returns whatever was
        ''' last set.
        ''' </summary>
        Public Property Device() As DataObjectV31.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV31.CDevice)
                m_ResultDevice = Value
            End Set
        End Property
#End Region


#Region " IExecutable Member "

        ''' <summary>
        ''' Set from WriteDeviceInfo's result in Execute.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Reads m_LastError; Execute resets it to NO_ERROR before writing.
        ''' </summary>
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' The form that progressSuspend and progressResume disable and re-enable; it must be set
        ''' before either runs.
        ''' </summary>
        Private m_Parent As Form
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property

        Public Event PauseProgress(ByVal IsExecute As Boolean) Implements IComExecutable.PauseProgress

        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Supplies the connection, host address, load settings and restore info that
        ''' WriteDeviceInfo uses; it must be set before Execute.
        ''' </summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the last SDK error code; 1 is the success value.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal Value As Integer)
                m_LastSdkError = Value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastOpenApiError
            End Get
            Set(ByVal Value As String)
                m_LastOpenApiError = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with 10, then 20 to 98 during WriteDeviceInfo, then 100.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

#End Region
#Region " Private member "
        ''' <summary>機器管理情報から設定を取得します。</summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <returns>True=取得ON False=取得OFF</returns>
        ''' <remarks>
        ''' </remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            '基本情報取得設定を見て取得を判断
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.systemsetting) = True Then Return True
            '管理情報取得設定を見て取得を判断
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.security) = True Then Return True
            'Addressbook取得設定を見て取得を判断
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.addressList) = True Then Return True
            ' True when at least one of system settings, security or address list is set to load
            ' from the device.
            Return False
        End Function

        ''' <summary>機器管理情報から指定された項目の設定を取得します。</summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_Function">チェックする機能</param>
        ''' <returns>True=取得ON False=取得OFF</returns>
        ''' <remarks>
        ''' 機器管理情報に指定された機能の情報があり
        ''' 「機器から取得」指定の場合Trueを返す。
        ''' </remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' A function counts as loaded only when DoLoad is True and its load option is load.
            Dim _load As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _load.DoLoad = True AndAlso _
               _load.LoadOption = CEnumDefine.ELoadOption.load Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ダイアログを表示する場合に進捗状況を止めて、GUIを操作できるようにします。
        ''' </summary>
        Private Sub progressSuspend()
            ' Pauses progress first, then disables the parent form on its own thread;
            ' progressResume undoes both in reverse order.
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        ''' <summary>
        ''' ダイアログ終了後の処理を行います。
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string when no logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If (myLogger Is Nothing) Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Runs on the form's thread through Invoke from the progress methods.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub
#End Region
    End Class
End Namespace
