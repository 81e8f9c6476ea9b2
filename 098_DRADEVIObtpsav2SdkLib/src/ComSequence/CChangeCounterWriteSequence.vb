' Runs a full device-to-device data write that copies the old device's user, department (track)
' and counter data onto a new device. Execute snapshots the target device's two data sets, calls
' WriteDeviceInfo, and on success builds the result device that the Device property exposes.
' WriteDeviceInfo connects, logs in, and locks the device. It then checks for conflicts and saves
' an encrypted system backup before writing boxes, authentication settings, tracks, users and
' counters in a fixed order. A Finally block always unlocks, logs out, disconnects and closes the
' log. Progress goes out through NextProgress and completion through TakEnd, with LastErrorInfo
' and LastSdkErrorInfo holding the failure reason.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Backup
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Namespace ComSequence
    ''' <summary>
    ''' Sequence object driven through IComExecutable: the caller sets DeviceManagementInfo, calls
    ''' Execute, waits for TakEnd, then reads ExecuteResult, Device and the error properties.
    ''' </summary>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Signature used with Form.Invoke so that ParentEnable runs on the form's own UI thread.
        ''' </summary>
        Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Copy of the target device made at the start of Execute; it receives the written data on
        ''' success and is what the Device property returns.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Passed to SaveWithCryptoTo to encrypt the system backup file written before any change
        ''' is made.
        ''' </summary>
        Private m_CryptoKey As String                       '暗号化キー
        ''' <summary>
        ''' False until Execute finishes a successful WriteDeviceInfo; it stays False when the
        ''' target device is Nothing.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form disabled and re-enabled by progressSuspend and progressResume; it must be set
        ''' before either is called.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' The log folder and data folder go to the base sequence; the data folder is also where
        ''' WriteDeviceInfo puts the system backup file.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub

        Public Event OnProgress(ByVal percentage As Integer)
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending UI messages run before the long, blocking device work starts on this
            ' thread.
            System.Windows.Forms.Application.DoEvents()

            RaiseEvent NextProgress(10)

            ' With no target device there is nothing to copy or write, so the sequence ends at
            ' once with a False result; TakEnd is still raised so the caller is not left waiting.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If
            ' The result is a separate copy, so later reassignments of the target's DeviceData
            ' inside WriteDeviceInfo do not reach Device until the explicit copies below.
            m_ResultDevice = m_targetDevice.Copy()
            ' The "before" and "after" snapshots are taken here, before WriteDeviceInfo reads
            ' anything from the device; WriteDeviceInfo compares against them and restores from
            ' them later.
            m_LastError = ESDKLIBERROR.NO_ERROR
            '変更前 備考：新装置の情報
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            '変更後 備考：旧装置の情報
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            ' WriteDeviceInfo returns True only when it reaches its final Return True; any early
            ' Return False or exception gives False.
            m_ExecuteResult = WriteDeviceInfo()

            ' Raised whatever the outcome, so a progress display always reaches the end before
            ' TakEnd.
            RaiseEvent NextProgress(100)

            ' All three data sets of the result come from the new device's snapshot. DeviceData
            ' gets the authentication currently held in the target's DeviceDataB02, which
            ' WriteDeviceInfo re-reads through GetAuthData just before it returns True.
            ' DeviceDataB02 is then replaced by a copy of that DeviceData, so it carries the same
            ' authentication.
            If m_ExecuteResult = True Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If

            ' Signals the caller that ExecuteResult, Device and the error properties now hold
            ' their final values.
            RaiseEvent TakEnd()
        End Sub


        ''' <summary>
        ''' Connect, login and support-function failures clean up and return before the Try. From
        ''' the device lock onward, every Return False and any exception pass through the Finally
        ''' block, which unlocks, logs out, disconnects and closes the log. LastSdkError starts at
        ''' 1, the value the box-owner calls below treat as success.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim sbackupFilePath As String = ""
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1
            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
            '------------------------------
            ' IoT装置への接続
            '------------------------------
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If


            '-----------------------------
            'ログイン処理
            '-----------------------------
            RaiseEvent NextProgress(30)
            ' A login failure happens before the Try, so this branch must do its own disconnect
            ' and close the log itself.
            If Not Login(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.LOGIN
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If
            'ログイン後に待機
            If AFTER_LOGIN_WAIT <> 0 Then
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
            '------------------------------
            ' サポート機能一覧を取得
            '------------------------------
            If Not GetSupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If
            ' Every exit from this Try, including each Return below, runs the Finally block. An
            ' exception is caught by the empty Catch, and the function then falls through to the
            ' final Return False.
            Try
                '------------------------------
                '端末ロック設定
                '------------------------------
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                RaiseEvent NextProgress(40)
                '------------------------------
                ' 管理情報取得実行
                '------------------------------
                If Not GetAdminDataCommon() Then
                    Return False
                End If
                '認証情報取得
                If Not GetAuthData() Then
                    Return False
                End If

                'ボックス数で設定するのは、書き込み対象の新装置の設置可能最大ボックス数
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If

                '認証形態変更
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The security setting and the market area of the new device (DeviceDataB02) must
                ' each equal the old device's (DeviceData). A mismatch stops the sequence before
                ' anything is written.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                '仕向情報不一致
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea _
                    .Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                RaiseEvent NextProgress(50)

                '------------------------------
                'スーパバックアップ処理
                '------------------------------
                sbackupFilePath = m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress, _
                                                                                                               CBackupConst.EFunctionType.SYSTEM)

                ' The backup is built from the whole target device as it stands after the reads
                ' above, and is tagged as a SYSTEM backup.
                Dim superContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(m_DeviceManagementInfo.ToBackupDeviceManagementInfo(),
                                                                                                              m_targetDevice,
                                                                                                              CBackupConst.EFunctionType.SYSTEM)

                If Not CBackupDataFactory.SaveWithCryptoTo(superContainer, sbackupFilePath, m_CryptoKey) Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                '情報移行の初期化時もamountUseはクリアしないため、ここで復元前データを書き込み対象データにコピーする
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                'ユーザー認証ON確認 (サーバー認証時のカウンタ未設定はスキップする)
                Dim bUserAuthOn As Boolean = True
                ' For server authentication the flag is cleared and later passed to
                ' RegistUserAuthSetting; every other authentication type keeps it True.
                If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True) Then
                    bUserAuthOn = False
                End If


                'ボックスオーナー書き込み
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If


                '認証設定書き込み
                If Not SetAuthPermanentSetting(m_targetDevice) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If


                'ユーザー登録
                '認証ON
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '管理者以外の既存ユーザーの登録情報を全て削除する(IsEnableByAuthNoZeroAdmin=False)
                    If Not DeleteUserAll() Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '部門登録
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '部門が全て削除対象であった場合は、部門データがAUTHNOが無いため削除データを送信出来ないため、先にすべての部門を削除する
                    If Not DeleteTrackAll() Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                '部門登録前に旧部門IDを振り変えて登録する
                Dim oTrackIDLinkHash As New Hashtable
                ' Renumbering must happen before registration, because the registered tracks and
                ' their counters carry the new IDs.
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkHash)
                ' The tracks are registered before their counters, and both before any user,
                ' because users refer to tracks by ID.
                If Not RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(70)

                '部門データカウンタ設定(最後に実行)
                If Not SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                '部門登録完了後にユーザーの部門IDを振り変える
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkHash)

                'ユーザー登録
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                RaiseEvent NextProgress(90)

                ' bUserAuthOn is False only for server authentication, as set above.
                If Not RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, bUserAuthOn) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                'ユーザーデータカウンタ設定(最後に実行)
                If Not SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If
                '部門/ユーザーカウンタ設定後にボックスのオーナーを復元
                If Not ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection) Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

                RaiseEvent NextProgress(100)

                'バックアップファイル削除、スーパーバックアップは名前が変わるためファイル名で削除
                File.Delete(sbackupFilePath)
                sbackupFilePath = ""

                '復元後の状態を再度取得(書き込み後の状態をストアする)
                If Not GetAuthData() Then
                    Return False
                End If
                ' Only the authentication part of the result's DeviceDataB02 is refreshed here;
                ' Execute then rebuilds the rest from the snapshots.
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                Return True
            Catch ex As Exception
            Finally
                ' The inner Try swallows any cleanup exception, so the return value already chosen
                ' by the outer block stands.
                Try
                    'エラー終了時にスーパーバックアップデータが有れば、リストアファイル情報を作成
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        '情報移行前データがある場合はリストアファイル情報を設定
                        If Not sbackupFilePath.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim finfo As New System.IO.FileInfo(sbackupFilePath)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = finfo.Name
                        End If


                        ' The four conflict errors come from comparisons made in this code rather
                        ' than from a device call, so they are only logged. Every other error
                        ' queries the last OpenAPI error for detail.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE,
                                    ESDKLIBERROR.CONFLICT_MARKETAREA,
                                    ESDKLIBERROR.CONFLICT_SECURITY_MODE,
                                    ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select
                    End If


                    '---------------------------------------------------
                    '端末ロック解除
                    '---------------------------------------------------
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Logout()
                    'ログアウト後に待機
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' Disconnect follows logout and its wait; the footer then records success or
                    ' error according to LastError, and the log is closed.
                    DisConnect()
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()

                    ' The SDK handle is released, so any later device call needs a new Connect.
                    m_sdk = Nothing

                Catch ex2 As Exception
                End Try
            End Try

            ' Reached only when the Try ends in an exception, because every other path has already
            ' returned.
            Return False
        End Function

        '---------------------------------------------------------------------------
        '機能：ボックスタイプ変更(パブリック→プライベート)
        '引数：[in]oUserBoxList：CUserBoxList
        '              ：[in]oUserInfoCollection：CUserInfoCollection   '追加@@@ 2014/03/26
        '戻値：True：成功 False：失敗
        '---------------------------------------------------------------------------
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                                  ByVal oUserInfoCollection As CUserInfoCollection) As Boolean

            ' An empty list or a list with no private boxes returns True without calling the
            ' device.
            Dim bRet As Boolean = True
            Dim sdkError As Integer

            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim userInfo As CBoxInfo = oUserBoxList(index)
                ' Only boxes whose attribute string is exactly "Private" are handled; the
                ' comparison is case-sensitive.
                If userInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    ' The owner is restored by user name taken from the box's creation info, so it
                    ' only matches a user registered under that same name.
                    Dim ownerName As String = userInfo.CreateInf.UserName

                    '変更 2014/03/27
                    Dim chgBoxOwnerIpData As New cChangeBoxOwnerIPData
                    chgBoxOwnerIpData.BoxType = eComBoxType.eCOM_USER_BOX                   'ボックスタイプ	cBoxConfig.valid
                    chgBoxOwnerIpData.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(userInfo.BoxID)       'ボックス番号	cChangeBoxOwner.in.NewBoxOwnerInf.AccessInf.BoxID:valid
                    chgBoxOwnerIpData.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.AUTH_USER_TYPE_INDIVIDUALLY        'ボックスオーナータイプ	cChangeBoxOwner.in.NewBoxOwnerInf.OwnerInf.UserTypeipdata:optional　個人立て
                    chgBoxOwnerIpData.NewBoxOwnerInf.OwnerInf.UserName = ownerName       'ユーザー名称	cChangeBoxOwner.in.NewBoxOwnerInf.AccessInf.UserName:optional

                    Dim chgBoxOwnerOpData As New cChangeBoxOwnerOPData

                    myLogger.XmlLog("ChangeBoxTypeToPrivate_In", CSdkSequence.XmlSerializeToString(chgBoxOwnerIpData))
                    ' An sdkError of 1 means success; any other value is stored in LastSdkError
                    ' and stops the loop. Boxes already changed before the failure stay changed.
                    Dim iRet As Int32 = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(chgBoxOwnerIpData, chgBoxOwnerOpData, sdkError)
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", CSdkSequence.XmlSerializeToString(chgBoxOwnerOpData))
                    If sdkError = 1 Then
                        log("ChangeBoxTypeToPrivate", True, userInfo.BoxID, ownerName)
                    Else
                        LastSdkError = sdkError
                        bRet = False
                        log("ChangeBoxTypeToPrivate", False, userInfo.BoxID, ownerName)
                        Exit For
                    End If
                End If
            Next

            Return bRet
        End Function

        '---------------------------------------------------------------------------
        '機能：ボックスタイプ変更(プライベート→パブリック)
        '引数：[in]oUserBoxList：CUserBoxList
        '戻値：True：成功 False：失敗
        '---------------------------------------------------------------------------
        Protected Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim bRet As Boolean = True
            Dim sdkError As Integer

            ' Mirrors ChangeBoxTypeToPrivate over the same "Private" boxes. Each one is given a
            ' bulk owner named "Public" instead of its individual owner.
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim userInfo As CBoxInfo = oUserBoxList(index)
                If userInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    '変更 2014/03/27
                    Dim chgBoxOwnerIpData As New cChangeBoxOwnerIPData
                    chgBoxOwnerIpData.BoxType = eComBoxType.eCOM_USER_BOX                   'ボックスタイプ	cBoxConfig.valid
                    chgBoxOwnerIpData.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(userInfo.BoxID)       'ボックス番号	cChangeBoxOwner.in.NewBoxOwnerInf.AccessInf.BoxID:valid
                    chgBoxOwnerIpData.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.AUTH_USER_TYPE_BULK                       'ボックスオーナータイプ	cChangeBoxOwner.in.NewBoxOwnerInf.OwnerInf.UserType	ipdata:optional　全員立て
                    chgBoxOwnerIpData.NewBoxOwnerInf.OwnerInf.UserName = "Public"                                     'ユーザー名称	cChangeBoxOwner.in.NewBoxOwnerInf.AccessInf.UserName:optional

                    Dim chgBoxOwnerOpData As New cChangeBoxOwnerOPData

                    myLogger.XmlLog("ChangeBoxTypeToPublic_In", CSdkSequence.XmlSerializeToString(chgBoxOwnerIpData))
                    ' Stops at the first box whose sdkError is not 1 and keeps that code in
                    ' LastSdkError; boxes earlier in the list remain public.
                    Dim iRet As Int32 = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(chgBoxOwnerIpData, chgBoxOwnerOpData, sdkError)
                    myLogger.XmlLog("ChangeBoxTypeToPublic_Out", CSdkSequence.XmlSerializeToString(chgBoxOwnerOpData))
                    If sdkError = 1 Then
                        log("ChangeBoxTypeToPublic", True, userInfo.BoxID, "Public")
                    Else
                        LastSdkError = sdkError
                        bRet = False
                        log("ChangeBoxTypeToPublic", False, userInfo.BoxID, "Public")
                        Exit For
                    End If
                End If
            Next

            Return bRet
        End Function

        ''' <summary>
        ''' Gives tracks the IDs 1..n in list order on both the setting and the counter, marks each
        ''' one Modified, and maps old ID to new. For example, tracks "105" and "7" become "1" and
        ''' "2", with the map holding 105→1 and 7→2. If two tracks share an old ID, the later one's
        ''' new ID wins in the map.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            For index As Integer = 0 To oTrackInfoCollection.Count - 1
                Dim oldTrackID As String = oTrackInfoCollection.Item(index).TrackSetting.TrackID
                Dim newTrackID As String = (index + 1).ToString
                oTrackInfoCollection.Item(index).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection.Item(index).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection.Item(index).EditFlag = CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(oldTrackID) = newTrackID
            Next
        End Sub

        ''' <summary>
        ''' Users whose TrackID is Nothing, empty or not in the map keep it unchanged. A user linked
        ''' to "7" is moved to "2" with the map above.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            Dim linkTrackID As String
            For index As Integer = 0 To oUserInfoCollection.Count - 1
                linkTrackID = oUserInfoCollection.Item(index).AuthUserSetting.TrackID
                If (linkTrackID IsNot Nothing AndAlso linkTrackID.Equals("") = False AndAlso oLinkHash.ContainsKey(linkTrackID)) Then
                    oUserInfoCollection.Item(index).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(linkTrackID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes the same number to AuthUserSetting and AuthCounter, so each counter stays paired
        ''' with its user after renumbering.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            For index As Integer = 0 To oUserInfoCollection.Count - 1
                Dim AuthNo As String = (index + 1).ToString
                oUserInfoCollection.Item(index).AuthUserSetting.AuthNo = AuthNo
                oUserInfoCollection.Item(index).AuthCounter.AuthNo = AuthNo
                oUserInfoCollection.Item(index).EditFlag = CEnumDefine.EEditFlag.Modified
            Next
        End Sub

#Region "接口用メソッド"
        ''' <summary>
        ''' Holds Nothing until Execute runs with a target device, unless a caller sets it.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.DataObject.CDevice)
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

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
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
#End Region

#Region "デバイスロード・バックアップ判定処理"
        ''' <summary>
        ''' True as soon as any of the user-system, network or user-box functions is configured to
        ''' load from the device. The checks run in that order and stop at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If isLoadFromDevice(_DeviceManagementInfo, _
                                DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.FUNC_USER_SYSTEM) = True Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, _
                                DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.FUNC_NETWORK) = True Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, _
             DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.FUNC_USER_BOX) = True Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' True only when the load entry for the given function has DoLoad set and its load option
        ''' is LOAD_FROM_DEVICE.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                                          ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim ac As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
            ac = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If ac.DoLoad = True Then
                If ac.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                    Return True
                End If
            End If

            Return False
        End Function


#End Region


        ''' <summary>
        ''' PauseProgress(False) is raised before the parent form is disabled; progressResume does
        ''' the same steps in reverse order.
        ''' </summary>
        Private Sub progressSuspend()

            RaiseEvent PauseProgress(False)

            ' Invoke runs ParentEnable on the thread that owns the form, because a form's Enabled
            ' property must be changed from that thread.
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()

            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)

            RaiseEvent PauseProgress(True)
        End Sub
        ''' <summary>
        ''' Returns an empty string instead of failing when no logger exists yet.
        ''' </summary>
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                '如何なる場合でもログファイル名を返せるように
                If (myLogger Is Nothing) Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

    End Class
End Namespace
