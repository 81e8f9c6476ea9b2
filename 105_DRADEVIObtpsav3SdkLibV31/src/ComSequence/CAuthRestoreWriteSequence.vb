' Restores a device's authentication and account-track setup from held device data, running
' through Execute and reporting progress and completion through the NextProgress and TakEnd
' events. Execute may first reset the user and track counters. It then snapshots the before data
' (DeviceDataB02) and the data to write (DeviceData), builds a copy with authentication and
' tracking set to None, and calls WriteDeviceInfo. WriteDeviceInfo connects, logs in and locks the
' device, and stops on any conflict between the held data sets. Otherwise it saves an encrypted
' backup, makes private and group boxes public, writes the None settings before the target
' settings, deletes and re-registers tracks and users, and reads the device back. On success
' Execute builds the result device from the before snapshot and the re-read data; on failure the
' backup file is kept and offered for a later restore.
Imports System.IO
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.BackupV31

Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace ComSequence
    ''' <summary>
    ''' 認証機能回復シーケンスロジッククラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "メンバー"
        ''' <summary>解析対象デバイスデータ</summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Copy of the target device whose auth type and track type are set to "None" in Execute;
        ''' WriteDeviceInfo writes its settings before writing the target device's settings.
        ''' </summary>
        Private m_NoAuthDevice As CDevice
        ''' <summary>バックアップ暗号キー</summary>
        Private m_CryptoKey As String = ""

        ''' <summary>
        ''' When False, Execute resets every user and track counter to its defaults before writing,
        ''' keeping only each entry's number and type.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False

        ''' <summary>
        ''' When True, the refer-licence setting is written if isModifiedReferLicenceSetting reports
        ''' a change, and it is carried into the result device.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>動作結果</summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Form held only for the Parent property.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean)
            ' Folders go to the base sequence, and the target device is stored as given rather
            ' than copied. Execute's counter reset and WriteDeviceInfo's reassignment of
            ' DeviceData therefore act on the caller's object.
            MyBase.New(_LogFolder, _DataFolder)
            'サービス設定値読み込み
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
        End Sub
#End Region
#Region "privateMethod"

        ''' <summary>
        ''' Walks the user boxes in list order and hands each Private or Group box to the public
        ''' user through Change_Box_Owner, skipping other attributes. It stops at the first box
        ''' whose SDK error code is not 1, stores that code in LastSdkError and returns False, so
        ''' boxes after it keep their owner. An empty list returns True.
        ''' </summary>
        Protected Function ChangeBoxTypeToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean

            Dim bRet As Boolean = True
            Dim sdkret As Integer

            'エラーコード(総合)を初期化
            Dim errorcode As Integer

            Dim boxobject As Device.Box.CBoxInfo
            For i As Integer = 0 To oUserBoxList.Count - 1
                boxobject = oUserBoxList.Item(i)
                '        //  Private, Groupボックスのタイプをパブリックボックスに変更
                If boxobject.ComInf.BoxAttribute.Attribute = "Private" OrElse boxobject.ComInf.BoxAttribute.Attribute = "Group" Then
                    ' Request for one box: box type Normal, owned by the public user named
                    ' "Public" on server index 1.
                    Dim inData As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData
                    inData.BoxType = OpenApiSDKv3.Outer.Struct.eComBoxType.Normal
                    inData.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(boxobject.BoxID)
                    inData.NewBoxOwnerInf.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.PublicUser
                    inData.NewBoxOwnerInf.OwnerInf.UserName = "Public"
                    inData.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    ' Private boxes get TrackID 1, while a Group box keeps its own track, so a
                    ' Group box with TrackID "5" is sent with 5. Convert.ToInt64 throws if the box
                    ' ID or track ID is not numeric.
                    If boxobject.ComInf.BoxAttribute.Attribute = "Private" Then
                        '            //  Privateボックスの場合はTrackIDに"1"を設定する
                        inData.NewBoxOwnerInf.OwnerInf.TrackID = 1
                    Else
                        inData.NewBoxOwnerInf.OwnerInf.TrackID = Convert.ToInt64(boxobject.TrackID)
                    End If
                    Dim outData As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData
                    ' Input and output are both serialised to the XML log around the call, so a
                    ' failed owner change can be traced from the log.
                    myLogger.XmlLog("ChangeBoxTypeToPublic_In", XmlSerializeToString(inData))
                    sdkret = m_sdk.Change_Box_Owner(inData, outData, errorcode)
                    myLogger.XmlLog("ChangeBoxTypeToPublic_Out", XmlSerializeToString(outData))
                    ' The call is judged by errorcode alone, where 1 means success, the same value
                    ' WriteDeviceInfo puts in LastSdkError at its start.
                    If errorcode <> 1 Then

                        ' SDKエラーを保持
                        LastSdkError = errorcode

                        bRet = False
                        log("ChangeBoxTypeToPublic", False, boxobject.BoxID, "Public")
                        Exit For
                    Else
                        log("ChangeBoxTypeToPublic", True, boxobject.BoxID, "Public")
                    End If
                End If
            Next

            Return bRet
        End Function
#End Region

#Region "復元実行"
        ''' <summary>
        ''' 解析対象のデバイスデータプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Returns the result device built by Execute, not the target device given to the
                ' constructor.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' デバイス管理情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 復元処理実行メソッド
        ''' </summary>
        ''' <remarks>専用情報書込処理を実施する</remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Pumps pending window messages before the blocking sequence starts.
            System.Windows.Forms.Application.DoEvents()

            Dim oUserInfoColDel As Device.UserAuth.CUserInfoCollection
            Dim userData_part1 As CUserInfo
            Dim userNo As String
            Dim userType As String

            Dim oTrackInfoColDel As Device.UserAuth.CTrackInfoCollection
            Dim trackData_part1 As CTrackInfo
            Dim TrackID As String
            Dim TrackType As String


            ' Progress runs 10 here, 20 to 98 inside WriteDeviceInfo, and 100 after it returns.
            RaiseEvent NextProgress(10)

            ' Without a target device nothing is written: ExecuteResult stays False and TakEnd
            ' still fires, so listeners get the end event.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            Dim authData As CAuthentication
            ' Each user and track counter is reset in place, keeping only its identifying number
            ' and type; for example, a user with AuthNo "3" keeps "3" while every other counter
            ' value is defaulted. This runs before the snapshots below, so m_AfterDeviceData, the
            ' data later written, carries the reset counters.
            If m_CanRestoreAuthCounter = False Then
                authData = m_targetDevice.DeviceData.Authentication

                ' registered User
                oUserInfoColDel = New Device.UserAuth.CUserInfoCollection
                For Each userData_part1 In authData.UserCollection
                    userNo = userData_part1.AuthCounter.AuthNo
                    userType = userData_part1.AuthCounter.UserType
                    userData_part1.AuthCounter.SetDefault()
                    userData_part1.AuthCounter.AuthNo = userNo
                    userData_part1.AuthCounter.UserType = userType
                    oUserInfoColDel.Add(userData_part1)
                Next
                ' An empty collection is left as it was; otherwise a copy of the rebuilt
                ' collection replaces it.
                If 0 < oUserInfoColDel.Count Then
                    ' RegisteredUser 有の場合に、UserCollectionへ逆代入
                    authData.UserCollection = oUserInfoColDel.Copy()
                End If

                ' registered Track
                oTrackInfoColDel = New Device.UserAuth.CTrackInfoCollection
                For Each trackData_part1 In authData.TrackCollection
                    TrackID = trackData_part1.TrackCounter.TrackID
                    TrackType = trackData_part1.TrackCounter.TrackType
                    trackData_part1.TrackCounter.SetDefault()
                    trackData_part1.TrackCounter.TrackID = TrackID
                    trackData_part1.TrackCounter.TrackType = TrackType
                    oTrackInfoColDel.Add(trackData_part1)
                Next
                ' Same rule for tracks: the collection is replaced only when at least one track
                ' was rebuilt.
                If 0 < oTrackInfoColDel.Count Then
                    ' registered Track 有の場合に、TrackCollectionへ逆代入
                    authData.TrackCollection = oTrackInfoColDel.Copy()
                End If

                authData = Nothing

            End If

            ' The result device starts as a copy of the target, taken after any counter reset; on
            ' failure it stays this copy.
            m_ResultDevice = m_targetDevice.Copy()

            m_LastError = ESDKLIBERROR.NO_ERROR
            ' DeviceDataB02 is the before data, used for the conflict checks and as the base of
            ' the result. DeviceData is the data to write, and WriteDeviceInfo restores it from
            ' this snapshot after saving the backup.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            'replace auth mode none
            m_NoAuthDevice = m_targetDevice.Copy()
            Dim authSetting As CAuthSetting = m_NoAuthDevice.DeviceData.Authentication.AuthSetting
            authSetting.AuthMode.AuthType = "None"
            authSetting.TrackMode.TrackType = "None"
            authSetting = Nothing

            ' WriteDeviceInfo does all device I/O and, on success, also updates
            ' m_ResultDevice.DeviceDataB02. Its return value becomes ExecuteResult.
            m_ExecuteResult = WriteDeviceInfo()
            RaiseEvent NextProgress(100)

            ' Starts from the before snapshot, then overlays authentication, boxes, address and
            ' the auth-device setting from the target's DeviceDataB02 as left after
            ' WriteDeviceInfo. The refer-licence setting is overlaid only when it may be restored,
            ' and DeviceDataB02 is finally set equal to DeviceData.
            If m_ExecuteResult Then
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy
                    .DeviceData = m_BeforeDeviceData.Copy
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                    If m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If
            ' TakEnd fires whether or not the write succeeded; callers read ExecuteResult and
            ' LastErrorInfo to tell the outcome.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' 動作結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 機能エラー情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' LastSdkErrorInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns>LastSdkErrorInfo</returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                m_LastSdkError = value
            End Set
        End Property

        ''' <summary>
        ''' 詳細情報取得Get
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastOpenApiError
            End Get
            Set(ByVal Value As String)
                m_LastOpenApiError = Value
            End Set
        End Property

        ''' <summary>ログファイル名を返す</summary>
        Public Shadows ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty name when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' ログインコントロールへのデリゲート
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' ダイアログコントロールを返す
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' 処理一時停止のイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' 終了時イベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd


        ''' <summary>
        ''' 専用データファイル書込処理メソッド
        ''' </summary>
        ''' <returns>
        ''' True:設定成功
        ''' False:設定失敗
        ''' </returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' Runs the device session in a fixed order: connect, log in, get support functions,
            ' lock, read, check for conflicts, back up, write, and read back. Each failing step
            ' sets its own LastError and returns False. Inside the Try, every return passes
            ' through the Finally, which unlocks, logs out, disconnects and closes the log.
            Dim blnRet As Boolean
            Dim backupfilename As String = ""

            'エラーコード(総合)を初期化
            blnRet = False
            ' LastError must start as NO_ERROR, because the Finally uses it to choose between
            ' success and failure handling; LastSdkError starts at 1, the success code.
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            Dim backupFileNameOnly As String
            Dim Backup As BackupV31.CCommonBackupContainer

            Dim dicServerUser As Hashtable

            'SecurityのDestroy時Userを破棄
            Dim destroyUser As Boolean

            'ポリシー
            Dim defaultUser As CUserInfo

            RaiseEvent NextProgress(20)

            'ログヘッダ
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            'コネクト
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                ' Nothing converts to False for a Boolean return. This failure and the login and
                ' support-function failures return before the Try, so the Finally cleanup does not
                ' run for them; the login and support-function failures close the session and
                ' logger themselves.
                Return Nothing
            End If
            RaiseEvent NextProgress(30)

            'ログイン
            If Not Login(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.LOGIN
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return Nothing
            End If
            ' When AFTER_LOGIN_WAIT is non-zero, the thread sleeps that many milliseconds after
            ' login and between the later session steps.
            If 0 <> AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

            'サポート機能取得
            If Not GetSupportFunction() Then
                ' This failure comes after login, so the session is logged out before
                ' disconnecting.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                If 0 <> AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            Else
                'i-Option情報は取得しない
            End If

            ' An exception inside the Try is caught and discarded after the Finally runs. Control
            ' then reaches the final Return False, with LastError holding whatever value it had
            ' before the exception.
            Try
                'デバイスロック
                If Not Me.EnterDeviceLock Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If


                RaiseEvent NextProgress(40)

                'AdminData共通情報取得
                If Not GetAdminDataCommon() Then Return False

                'Auth読み込み
                If Not GetAuthData() Then Return False

                '注意！！！
                '以降AdminData共通情報、認証情報を使用しているため、書き込み時に同じ情報を持つ必要がある。

                If Not (m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication)) Then
                    '差異が発生した場合、認証モードが変わり、ユーザー・アカウントが削除される可能性がある。
                    '１．バックアップを求めて、それまでの設定は保持しておく。

                    '２．復旧実行時にコンフリクトしていたら、抹消する。
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    ' Returning here leaves backupfilename empty, so the Finally logs ConflictData
                    ' without offering a restore file.
                    Return False
                End If


                ' Security and market area must match between DeviceDataB02 and DeviceData. A
                ' difference ends the run with its own conflict code before any backup or write.
                If Not (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security)) Then
                    'Security変わっていたらコンフリクトを検知して、終了
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                If Not (m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)) Then
                    'MarketArea変わっていたらコンフリクトを検知して、終了
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                RaiseEvent NextProgress(50)

                ' The backup file name is derived from the host address and the SecAuth function
                ' type, and the file is placed directly in the data folder.
                backupFileNameOnly = CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress, CBackupConst.EFunctionType.SecAuth)
                backupfilename = m_DataFolder & Path.DirectorySeparatorChar & backupFileNameOnly

                '復旧モード復旧データ取得


                Backup = CBackupDataFactory.CreateSystemBackupContainer( _
                    CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), _
                    m_targetDevice, _
                    CBackupConst.EFunctionType.SecAuth)

                ' The target device's data for SecAuth is saved encrypted with the constructor's
                ' key before anything is written. From here on backupfilename is set, so on any
                ' error, including a failed save, the Finally enables SuperRestoreInfo for this
                ' file.
                blnRet = CBackupDataFactory.SaveWithCryptoTo( _
                                                Backup, _
                                                backupfilename, _
                                                m_CryptoKey)
                If Not blnRet Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' DeviceData is reset to the snapshot taken in Execute, so the write steps below
                ' use that data, not whatever DeviceData held after the reads above.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)


                'Destroy時ユーザーを破棄
                destroyUser = True
                ' destroyUser is passed to RegistUserAuthSetting and is False only when the before
                ' data's auth mode is server type.
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    destroyUser = False
                End If

                'Security未対応「00000000：承認デバイス設定」コンフリクト監視(Security OFF)
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Equals(m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                    ' An auth-device setting that changed since the Execute snapshot is a
                    ' conflict. It is detected after the backup exists, so the Finally still
                    ' offers that file for restore.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                    Return False
                End If

                ' Private and Group boxes are made public before any authentication setting is
                ' written. A failed owner change stops the run, and boxes already changed stay
                ' public.
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '現在のSecurityモードに強制変換
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                '認証モードNoneの設定をセット
                blnRet = SetAuthPermanentSetting(m_NoAuthDevice)

                ' The no-auth settings are written first and the target's settings second; a
                ' failure in either stops the run with SET_AUTHSETTING.
                If Not blnRet Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                'AuthManagement（認証モードがマイクロ以外またはSecurityOFFの場合、AccountManagementは無効にする）
                'DestroyUser設定（Previousの認証モードがマイクロの時、初期化行う）
                blnRet = SetAuthPermanentSetting(m_targetDevice)
                If Not blnRet Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Deletion happens only when the target's settings turn track management or user
                ' authentication on, and tracks are deleted before users.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    blnRet = DeleteTrackAll()
                    If Not blnRet Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If


                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    blnRet = DeleteUserAll()
                    If Not blnRet Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                'Securityは、パラメータ変更なし

                dicServerUser = New Hashtable


                ' Tracks are registered first and their counters set second; the counters come
                ' from the collection that Execute may have reset.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '会計機能登録
                    blnRet = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not blnRet Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    '会計機能カウンタ
                    blnRet = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not blnRet Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' Users are registered with the destroyUser flag, and then their counters are set.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '認証機能登録

                    RaiseEvent NextProgress(80)

                    blnRet = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, destroyUser)
                    '認証機能カウンタ
                    If Not blnRet Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    blnRet = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not blnRet Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    '復旧時 バックアップ時と認証デバイス共に『無効』の場合、「共有ボックスの操作履歴を保存」を急落で書き込む
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") And _
                        Not m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                        ' This applies when the target's auth device method is "None" and tracking
                        ' is not tied to user authentication. If the before data had a device
                        ' method other than "None" with printer job store mode on, the mode is
                        ' switched off in the data to write.
                        If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") And _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                        End If
                    End If

                    ' The auth-device setting is written only when the target uses a device method
                    ' other than "None".
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        '承認デバイス設定（Security未対応）
                        blnRet = WriteAuthDeviceSetting(m_targetDevice)

                        If Not blnRet Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    End If

                    ' User auth data is written when the before data, not the target, uses a
                    ' device method other than "None".
                    If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        blnRet = SetUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                        If Not blnRet Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                ' The write is skipped when the refer-licence setting is unchanged; before
                ' writing, the target's setting is copied into DeviceDataB02.
                If m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    If Not WriteReferLicenceSetting() Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If

                'PublicUser登録
                If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsPublicUser Then
                    ' The public user is built from the target device and registered last among
                    ' the writes, only when the target's auth mode has the public user on. A
                    ' failure reports SET_AUTHSETTING.
                    defaultUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)

                    blnRet = RegistPublicUserSetting(defaultUser)
                    If Not blnRet Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If


                RaiseEvent NextProgress(90)

                ' The backup file is deleted only after every write has succeeded; on any earlier
                ' return it remains for a later restore.
                System.IO.File.Delete(backupfilename)

                '再度読み込み
                'Auth読み込み
                blnRet = GetAuthData()
                If Not blnRet Then Return False

                'SysAmind読み込み
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    blnRet = GetAddressData()
                    If Not blnRet Then Return False
                End If

                ' Box data is read up to the configured maximum number of user boxes.
                RaiseEvent NextProgress(98)

                'User Box読み込み
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then Return False


                'DeviceData更新（MemberDevice)
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                ' Box names in the abbreviated and program-key address entries are updated from
                ' the re-read box list before the address is copied into the result device.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    'DeviceData更新（MemberDevice)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                ' The Finally still runs after this return and, with LastError at NO_ERROR, writes
                ' the success footer.
                Return True

            Catch ex As Exception
            Finally
                Try
                    ' On error with a backup path set, SuperRestoreInfo is enabled with the file's
                    ' name, not its full path. The four conflict codes only log ConflictData,
                    ' while any other error fetches the last OpenAPI error.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        'バックアップファイルが作成されてたら、再度、利用可能
                        If Not backupfilename.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim backupFileInfo As New FileInfo(backupfilename)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = backupFileInfo.Name
                        End If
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
                                GetLastOpenApiError()
                        End Select
                    End If

                    'デバイスロック解除
                    '復旧処理の場合、実行
                    ExitDeviceLock()
                    ' Teardown mirrors setup: unlock, log out and disconnect, with the
                    ' AFTER_LOGIN_WAIT pause between steps, then the footer and the closing of the
                    ' log.
                    If 0 <> AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                    Logout()
                    If 0 <> AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    DisConnect()

                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()

                    ' The SDK reference is dropped once the session has been closed.
                    m_sdk = Nothing
                Catch ex As Exception
                End Try
            End Try

            ' Reached only after an exception in the Try, since every other path returns inside
            ' it.
            Return False
        End Function
#End Region

    End Class


End Namespace
