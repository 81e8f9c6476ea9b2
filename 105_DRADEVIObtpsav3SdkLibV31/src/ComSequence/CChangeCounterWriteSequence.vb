' Writes edited authentication data (tracks, users and their counters) back to a device through an
' OpenAPI SDK session, inside a backup and box-ownership round trip. Execute copies the target
' device, keeps the last-read data (DeviceDataB02) as the "before" snapshot and the edited
' DeviceData as the "after" snapshot, then calls WriteDeviceInfo. WriteDeviceInfo connects, logs
' in, locks the device, re-reads and checks for conflicts, saves an encrypted backup, deletes and
' re-registers tracks and users under new sequential IDs, and re-reads the result. Boxes are moved
' to public ownership before users change and handed back by the ChangeBoxType methods afterwards.
' Progress is reported through NextProgress, completion through TakEnd, and the rebuilt device is
' read back through Device.
Imports DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence
Imports System.IO
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.BackupV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports EnumDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace ComSequence
    '''<summary>
    ''' カウンタ変更にてデータ書き込み時に利用するシーケンス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Copy of the target device built by Execute; on success its data sections are replaced
        ''' with the written and re-read data, and the Device property exposes it.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to CBackupDataFactory.SaveWithCryptoTo to encrypt the backup file written
        ''' before any change to the device.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set only by Execute: False when there is no target device, otherwise the result of
        ''' WriteDeviceInfo.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form disabled and re-enabled by progressSuspend and progressResume; those methods call
        ''' Invoke on it, so it must be assigned first.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' カウンタ変更にてデータ書き込み時に利用するシーケンスのインスタンスを初期化します
        ''' </summary>
        ''' <param name="_TargetDevice"></param>
        ''' <param name="_LogFolder"></param>
        ''' <param name="_DataFolder"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice _
                       , ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The base class receives the log and data folders; the data folder is where
            ' WriteDeviceInfo puts the backup file.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            ' m_DeviceManagementInfo is not set here, yet WriteDeviceInfo uses it for the
            ' connection, the backup file name and the restore info, so it has to arrive through
            ' the DeviceManagementInfo property.
            MyBase.m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' カウンタ変更にてデータ書き込み処理を行います
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute

            ' Lets pending window messages run before the long, blocking sequence starts.
            Application.DoEvents()

            RaiseEvent NextProgress(10)

            '_TargetDeviceが<c>Nothing</c>の場合は失敗と見做します
            If MyBase.m_targetDevice Is Nothing Then
                ' An exit with no target device still raises TakEnd, so listeners are told the
                ' sequence ended with no result.
                Me.m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            '_ResultDeviceの変数にデータを設定します
            Me.m_ResultDevice = MyBase.m_targetDevice.Copy()

            'エラー変数を初期化します
            Me.m_LastError = ESDKLIBERROR.NO_ERROR
            '取得したデータをバックアップします
            MyBase.m_BeforeDeviceData = MyBase.m_targetDevice.DeviceDataB02.Copy()
            ' Before is the data last read from the device (DeviceDataB02) and After is the user's
            ' edit (DeviceData). WriteDeviceInfo compares the re-read data against Before and
            ' later writes After back into the target.
            MyBase.m_AfterDeviceData = MyBase.m_targetDevice.DeviceData.Copy()

            'OpenAPIでデータ書き込みを行います
            Me.m_ExecuteResult = WriteDeviceInfo()

            '進捗を完了にします
            RaiseEvent NextProgress(100)

            '機器データの更新
            If Me.m_ExecuteResult Then
                ' The result device's B01 and DeviceData both start from the pre-write snapshot.
                ' Authentication and Address are then taken from the target's DeviceDataB02, which
                ' WriteDeviceInfo refreshes after writing, so DeviceData ends up showing what the
                ' device now holds.
                Me.m_ResultDevice.DeviceDataB01 = MyBase.m_BeforeDeviceData.Copy()

                Me.m_ResultDevice.DeviceData = MyBase.m_BeforeDeviceData.Copy()
                Me.m_ResultDevice.DeviceData.Authentication = MyBase.m_targetDevice.DeviceDataB02.Authentication.Copy()
                Me.m_ResultDevice.DeviceData.Address = MyBase.m_targetDevice.DeviceDataB02.Address.Copy()

                ' Admin device info is copied from the target because WriteDeviceInfo's
                ' GetAdminDataCommon may have updated it during the session.
                Me.m_ResultDevice.AdminDeviceInfo = MyBase.m_targetDevice.AdminDeviceInfo.Copy()

                '書込後データをB02データへセット
                Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy()


            End If

            'シーケンスの終了通知
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Runs the whole device conversation and returns True only if every step, including the
        ''' final re-reads, succeeds. Each failure sets LastError before returning False, except the
        ''' re-reads (GetAdminDataCommon, GetAuthData, GetAddressData). An exception thrown inside
        ''' the Try is swallowed, and the function then returns the Boolean default, False.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            ' Stays empty until the backup path is built; the Finally block uses an empty value to
            ' tell that no backup was attempted, so no restore info is set.
            Dim aFilePath As String = ""
            Me.LastError = ESDKLIBERROR.NO_ERROR
            ' 1 is the SDK's success code, the same value the box methods test errorNo against.
            Me.LastSdkError = 1

            RaiseEvent NextProgress(20)

            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

            ' connect 
            If Not Me.Connect(m_DeviceManagementInfo) Then
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)

            ' ログイン
            If Not Me.Login(m_DeviceManagementInfo) Then
                Me.LastError = ESDKLIBERROR.LOGIN
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If
            ' A nonzero AFTER_LOGIN_WAIT is used as a pause in milliseconds after login and again
            ' before logout and disconnect in the Finally block.
            If AFTER_LOGIN_WAIT Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' サポート機能の取得
            If Not Me.GetSupportFunction() Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                DisConnect()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If


            ' Only returns from inside this Try reach the unlock, logout and disconnect in the
            ' Finally block. The login and support checks above close the session themselves.
            Try
                ' デバイスロックをかける
                If Not Me.EnterDeviceLock Then
                    ' From here on, every Return goes through the Finally block, which releases
                    ' the lock, logs out and disconnects.
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                RaiseEvent NextProgress(40)

                ' 共通管理データ取得
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                ' 認証データ取得
                If Not GetAuthData() Then
                    Return False
                End If

                ' ボックスの取得
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Me.LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If

                ' m_BeforeDeviceData was copied from DeviceDataB02 before this session re-read the
                ' device. If the authentication data now in DeviceDataB02 differs, the device
                ' changed after the user's read and writing would overwrite it.
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Security settings and, below, market area must match between the re-read data
                ' and the edited data; either difference ends the write before anything is
                ' changed.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                ' 仕向け地が変更されていないか確認
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                RaiseEvent NextProgress(50)

                ' バックアップデータ保存 
                aFilePath = m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress, CBackupConst.EFunctionType.SYSTEM)

                ' バックアップを保存します。
                Dim systemBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(MyBase.m_DeviceManagementInfo), MyBase.m_targetDevice, CBackupConst.EFunctionType.SYSTEM)
                Dim bResult As Boolean = CBackupDataFactory.SaveWithCryptoTo(systemBackupContainer, aFilePath, m_CryptoKey)
                If Not bResult Then
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' 書込データを対象へセットします
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                ' 登録時に使用するフラグ
                Dim flg As Boolean = True

                ' サーバー認証の場合は False
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' For server authentication the flag passed to RegistUserAuthSetting is False;
                    ' for every other mode it stays True.
                    flg = False
                End If

                ' ユーザー変更前にボックスの所有者をパブリックへ
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' 認証設定
                If Not SetAuthPermanentSetting(m_targetDevice) Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' ユーザー認証が有効な場合
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    'ユーザー削除
                    If Not DeleteUserAll() Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If

                End If

                ' 部門管理が有効な場合
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' トラック削除
                    If Not DeleteTrackAll() Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Maps old track ID to new track ID. renumberTrackID fills it and
                ' updateLinkTrackID reads it, so users keep pointing at the same track after
                ' renumbering.
                Dim oTrackHash As New Hashtable()
                ' trackID再番号付与（oTrackHashにリンクテーブルを作成）
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackHash)

                ' トラック登録設定
                If Not RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(70)

                ' トラックカウンタ
                If Not SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                ' ユーザーのtrackIDを新しいIDに更新
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackHash)

                ' AuthNo再番号付与
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                RaiseEvent NextProgress(90)

                ' ユーザー設定
                If Not RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, flg) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' ユーザーカウンタ
                If Not SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' ユーザー認証データ
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") _
                    OrElse _
                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    If Not SetUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                ' ボックスの所有者を元のユーザーへ
                ' サーバー認証の場合はサーバー情報を指定する
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    If Not ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList _
                                                  , m_targetDevice.DeviceData.Authentication.UserCollection _
                                                  , m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                Else
                    If Not ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList _
                                                  , m_targetDevice.DeviceData.Authentication.UserCollection) Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                End If


                ' グループボックスの所有者をグループへ
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then
                    If Not ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                'パブリックユーザー設定
                If Not RegistPublicUserSetting(CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)) Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                RaiseEvent NextProgress(100)

                ' バックアップファイルの削除
                File.Delete(aFilePath)

                '認証情報の再取得
                If Not GetAuthData() Then
                    Return False
                End If

                ' 取得したデータをm_ResultDeviceに反映
                Me.m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                ' addressデータを再取得する。
                If m_DeviceManagementInfo.IsLoadFunction(EnumDefine.EFunction.ADDRESS) Then

                    If Not GetAddressData() Then
                        Return False
                    End If

                    ' 短縮宛先のボックス名称を更新する
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    ' プログラムキーのボックス名称を更新する
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    'addressデータの設定
                    Me.m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                Return True

            Catch ex As Exception
                ' 例外時は何も行わない
            Finally
                ' The inner Try keeps any exception from cleanup inside the Finally block.
                Try
                    ' Restore info and error details are set only when LastError reports an error.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        'エラー時にバックアップファイルがあれば復元情報を設定する
                        If Not aFilePath.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim backupFile As New FileInfo(aFilePath)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = backupFile.Name
                        End If

                        ' エラー詳細の設定
                        Select Case LastError
                            ' Conflict errors are logged as data conflicts; every other error
                            ' fetches the OpenAPI error detail from the SDK.
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                Me.GetLastOpenApiError()
                        End Select
                    End If
                    ' ロック解放
                    Me.ExitDeviceLock()

                    If AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Logout()

                    If AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    DisConnect()

                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                    ' The SDK reference is dropped so that no further call can use the closed
                    ' session.
                    m_sdk = Nothing

                Catch ex As Exception
                End Try
            End Try

        End Function


#Region "ボックス操作"
        ''' <summary>
        ''' ボックスの所有者をユーザーへ戻す
        ''' </summary>
        ''' <param name="oUserBoxList">ボックス一覧</param>
        ''' <param name="oUserInfoCollection">ユーザー情報一覧</param>
        ''' <returns>OpenAPI呼び出しでエラーが発生した場合はFalseを返す</returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList _
                                                  , ByVal oUserInfoCollection As CUserInfoCollection) As Boolean

            ' An empty box list returns True without any SDK call.
            Dim ret As Boolean = True

            Dim authUserName As String
            Dim errorNo As Integer

            '' ボックス登録
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim box As CBoxInfo = oUserBoxList(index)

                ' Only boxes marked "Private" are changed. The new owner is the box creator's user
                ' name, with track 1 and server index 1.
                If box.ComInf.BoxAttribute.Attribute = "Private" Then

                    ' ボックス所有者をパブリック⇒ユーザー
                    authUserName = box.CreateInf.UserName

                    Dim In_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData()
                    With In_pack
                        .BoxType = OpenApiSDKv3.Outer.Struct.eComBoxType.USERBOX
                        .NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(box.BoxID)
                        .NewBoxOwnerInf.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.PRIVATE_
                        .NewBoxOwnerInf.OwnerInf.TrackID = 1
                        .NewBoxOwnerInf.OwnerInf.UserName = authUserName
                        .NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    End With

                    Dim Out_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData()
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(In_pack))
                    Dim ret_value As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(In_pack, Out_pack, errorNo)
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(Out_pack))
                    ' errorNo 1 means success. The first failure stores its code in LastSdkError
                    ' and stops the loop, so boxes after it keep their public owner.
                    If errorNo <> 1 Then
                        LastSdkError = errorNo
                        ret = False
                        log("ChangeBoxTypeToPrivate", False, box.BoxID, authUserName)
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate", True, box.BoxID, authUserName)

                End If
            Next

            Return ret
        End Function

        ''' <summary>
        ''' ボックスの所有者をサーバー認証のユーザーへ戻す
        ''' </summary>
        ''' <param name="oUserBoxList">ボックス一覧</param>
        ''' <param name="oUserInfoCollection">ユーザー情報一覧</param>
        ''' <param name="oAuthenticationServerInfoList">認証サーバー情報一覧</param>
        ''' <returns>OpenAPI呼び出しでエラーが発生した場合はFalseを返す</returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList _
                                                  , ByVal oUserInfoCollection As CUserInfoCollection _
                                                  , ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            ' Server-authentication variant: a box is given back only if its server name is
            ' non-empty and matches a registered server.
            Dim ret As Boolean = True

            Dim authUserName As String
            Dim errorNo As Integer

            ' サーバー名とインデックスの対応表

            Dim serverNameMap As New Hashtable()
            Dim server As CAuthenticationServerInfo
            Dim serverIndex As Short

            ' Only servers with IsEntry become keys. If two such servers share a name, the later
            ' Index overwrites the earlier one.
            For Each server In oAuthenticationServerInfoList
                If server.IsEntry Then
                    serverNameMap(server.ServerName) = Convert.ToInt16(server.Index)
                End If
            Next

            ret = True

            '' ボックス登録
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim box As CBoxInfo = oUserBoxList(index)

                ' Boxes with no server name, or a name not in the map, are skipped even when they
                ' are Private, so they stay public.
                If Not (box.ServerName Is Nothing) AndAlso Not "".Equals(box.ServerName) AndAlso serverNameMap.Contains(box.ServerName) Then

                    ' Example: a server named "S" with Index 2 gives the request ServerIndex 2 in
                    ' place of the fixed 1 used by the other overload.
                    serverIndex = Convert.ToInt16(serverNameMap(box.ServerName))


                    ' ボックス所有者をパブリック⇒ユーザーへ
                    If box.ComInf.BoxAttribute.Attribute = "Private" Then

                        authUserName = box.CreateInf.UserName

                        Dim In_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData()
                        With In_pack
                            .BoxType = OpenApiSDKv3.Outer.Struct.eComBoxType.USERBOX
                            .NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(box.BoxID)
                            .NewBoxOwnerInf.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.PRIVATE_
                            .NewBoxOwnerInf.OwnerInf.UserName = authUserName
                            .NewBoxOwnerInf.OwnerInf.TrackID = 1
                            .NewBoxOwnerInf.OwnerInf.ServerIndex = serverIndex
                        End With

                        Dim Out_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData()
                        myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(In_pack))
                        Dim ret_value As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(In_pack, Out_pack, errorNo)
                        myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(Out_pack))
                        ' Same stopping rule as the other overload: the first errorNo other than 1
                        ' is saved and ends the loop.
                        If errorNo <> 1 Then
                            LastSdkError = errorNo
                            ret = False
                            log("ChangeBoxTypeToPrivate", False, box.BoxID, authUserName)
                            Exit For
                        End If
                        log("ChangeBoxTypeToPrivate", True, box.BoxID, authUserName)

                    End If
                End If
            Next

            Return ret
        End Function


        ''' <summary>
        ''' ボックスの所有者をグループへ戻す
        ''' </summary>
        ''' <param name="oUserBoxList">ボックス一覧</param>
        ''' <returns>OpenAPI呼び出しでエラーが発生した場合はFalseを返す</returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim ret As Boolean = True
            Dim authUserName As String
            Dim errorNo As Integer

            '' ボックス登録
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim box As CBoxInfo = oUserBoxList(index)

                ' Only "Group" boxes are changed. The box's TrackID text is used both as the owner
                ' name and, converted to Int64, as the owner track; non-numeric text makes
                ' Convert.ToInt64 throw.
                If box.ComInf.BoxAttribute.Attribute = "Group" Then

                    ' ボックス所有者をパブリック⇒グループ
                    authUserName = box.TrackID

                    Dim In_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData()
                    With In_pack
                        .BoxType = OpenApiSDKv3.Outer.Struct.eComBoxType.USERBOX
                        .NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(box.BoxID)
                        .NewBoxOwnerInf.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.GROUP
                        .NewBoxOwnerInf.OwnerInf.UserName = box.TrackID
                        .NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                        .NewBoxOwnerInf.OwnerInf.TrackID = Convert.ToInt64(box.TrackID)
                    End With

                    Dim Out_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData()
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_In", XmlSerializeToString(In_pack))
                    Dim ret_value As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(In_pack, Out_pack, errorNo)
                    myLogger.XmlLog("ChangeBoxTypeToPrivate_Out", XmlSerializeToString(Out_pack))
                    ' The first failure stores the SDK code, ends the loop and returns False.
                    If errorNo <> 1 Then
                        LastSdkError = errorNo
                        ret = False
                        log("ChangeBoxTypeToPrivate_Group", False, box.BoxID, authUserName)
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate_Group", True, box.BoxID, authUserName)

                End If
            Next

            Return ret
        End Function

        ''' <summary>
        ''' ボックスの所有者をパブリックへ変更する
        ''' </summary>
        ''' <param name="oUserBoxList">ボックス一覧</param>
        ''' <returns>OpenAPI呼び出しでエラーが発生した場合はFalseを返す</returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim ret As Boolean = True
            Dim errorNo As Integer

            '' ボックス登録
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim box As CBoxInfo = oUserBoxList(index)

                ' Both Private and Group boxes become public. Private boxes go to track 1 and
                ' Group boxes keep their own TrackID as a number.
                If box.ComInf.BoxAttribute.Attribute = "Private" OrElse _
                   box.ComInf.BoxAttribute.Attribute = "Group" Then

                    ' ボックス所有者をユーザー⇒パブリック

                    Dim In_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData()
                    With In_pack
                        .BoxType = OpenApiSDKv3.Outer.Struct.eComBoxType.USERBOX
                        .NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(box.BoxID)
                        .NewBoxOwnerInf.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.PUBLIC_
                        .NewBoxOwnerInf.OwnerInf.UserName = "Public"
                        .NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                        If box.ComInf.BoxAttribute.Attribute = "Private" Then
                            .NewBoxOwnerInf.OwnerInf.TrackID = 1
                        Else
                            .NewBoxOwnerInf.OwnerInf.TrackID = Convert.ToInt64(box.TrackID)
                        End If
                    End With

                    Dim Out_pack As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData()
                    myLogger.XmlLog("ChangeBoxTypeToPublic_In", XmlSerializeToString(In_pack))
                    Dim ret_value As Integer = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(In_pack, Out_pack, errorNo)
                    myLogger.XmlLog("ChangeBoxTypeToPublic_Out", XmlSerializeToString(Out_pack))
                    ' The first failing box stops the loop, so boxes after it keep their original
                    ' owner.
                    If errorNo <> 1 Then
                        LastSdkError = errorNo
                        ret = False
                        log("ChangeBoxTypeToPublic", False, box.BoxID, "Public")
                        Exit For
                    End If
                    log("ChangeBoxTypeToPublic", True, box.BoxID, "Public")

                End If
            Next

            Return ret
        End Function
#End Region



        ''' <summary>
        ''' トラックIDの再付与を行い、旧IDと新IDのリンク表を作成します
        ''' </summary>
        ''' <param name="oTrackInfoCollection">トラック情報一覧</param>
        ''' <param name="oTrackIDLinkTable">リンク表</param>
        ''' <remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)

            ' Gives tracks the IDs "1".."n" in collection order and records old-to-new pairs.
            ' Example: tracks with IDs "5" and "9" become "1" and "2", and the table holds
            ' {"5":"1","9":"2"}. If two tracks share an old ID, the later pair overwrites the
            ' earlier one.
            Dim newID As String
            Dim oldID As String

            For index As Integer = 0 To oTrackInfoCollection.Count - 1
                oldID = oTrackInfoCollection(index).TrackSetting.TrackID
                newID = (index + 1).ToString
                oTrackInfoCollection(index).TrackSetting.TrackID = newID
                ' The counter's TrackID is changed together with the setting's, so that
                ' SetTrackCounter writes to the renumbered track.
                oTrackInfoCollection(index).TrackCounter.TrackID = newID
                ' Every track is marked Modified, so the whole collection counts as changed.
                oTrackInfoCollection(index).EditFlag = CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(oldID) = newID
            Next

        End Sub


        ''' <summary>
        ''' トラックIDの再付与後に、ユーザーのトラックIDを新しいIDへ更新します
        ''' </summary>
        ''' <param name="oUserInfoCollection">ユーザー情報一覧</param>
        ''' <param name="oLinkHash">旧ID - 新IDのリンク表</param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)

            ' Users whose TrackID is Nothing, empty or missing from the table keep it unchanged.
            ' With the table above, a user on track "9" moves to "2".
            Dim authID As String
            For index As Integer = 0 To oUserInfoCollection.Count - 1
                ' 旧IDを取得する
                authID = oUserInfoCollection(index).AuthUserSetting.TrackID

                If Not authID Is Nothing AndAlso Not authID.Equals("") Then
                    If oLinkHash.ContainsKey(authID) Then
                        ' 新しいトラックIDに更新する
                        oUserInfoCollection(index).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(authID))
                    End If
                End If

            Next


        End Sub

        ''' <summary>
        ''' ユーザーの認証番号を再付与します
        ''' </summary>
        ''' <param name="oUserInfoCollection">ユーザー情報一覧</param>
        ''' <remarks></remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            ' Users get AuthNo "1".."n" in collection order, written to both the user setting and
            ' the counter, and each user is marked Modified.
            Dim newNo As String = "0"

            For index As Integer = 0 To oUserInfoCollection.Count - 1
                newNo = (index + 1).ToString
                oUserInfoCollection(index).AuthUserSetting.AuthNo = newNo
                oUserInfoCollection(index).AuthCounter.AuthNo = newNo
                oUserInfoCollection(index).EditFlag = CEnumDefine.EEditFlag.Modified
            Next

        End Sub

        ''' <summary>
        ''' カウンタ変更にてデータが書き込まれた機器を返します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Nothing until Execute has run past the missing-target check, unless it was set
                ' through this property.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' カウンタ変更が正常終了したときに<c>True</c>を返します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until Execute has run and WriteDeviceInfo has succeeded.
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property

        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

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
                Return Me.m_LastOpenApiError
            End Get
            Set(ByVal Value As String)
                Me.m_LastOpenApiError = Value
            End Set
        End Property

        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

#Region " isLoadFromDevice() "
        ''' <summary>
        ''' True when any of SYSTEM, COMMON or ADDRESS is set to be loaded from the device; the
        ''' functions are checked in that order and the first match returns.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, EnumDefine.EFunction.SYSTEM) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EnumDefine.EFunction.COMMON) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EnumDefine.EFunction.ADDRESS) Then
                Return True
            End If

            Return False
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EnumDefine.EFunction) As Boolean
            ' A function counts as loaded from the device only when its DoLoad flag is on and its
            ' load option is DEVICE.
            Dim tmp_LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If tmp_LoadConfig.DoLoad AndAlso tmp_LoadConfig.LoadOption = EnumDefine.ELoadOption.DEVICE Then
                Return True
            End If

            Return False
        End Function
#End Region

        ''' <summary>
        ''' Pause is raised first and then the parent form is disabled. Invoke runs ParentEnable on
        ''' the form's own thread, so this can be called from a worker thread.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        ''' <summary>
        ''' Resume reverses the suspend order: the form is enabled first and then the resume event
        ''' is raised.
        ''' </summary>
        Private Sub progressResume()
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>ログファイルのファイル名称</summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string while no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Called through Invoke by progressSuspend and progressResume, so the Enabled change runs
        ''' on the form's thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            Me.m_Parent.Enabled = IsEnable
        End Sub

    End Class
End Namespace
