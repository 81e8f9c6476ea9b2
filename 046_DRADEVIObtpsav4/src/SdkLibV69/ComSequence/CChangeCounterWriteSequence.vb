' Runs one write of edited authentication and counter data to a device and hands back a refreshed
' copy of it. Execute takes two snapshots of the target and calls WriteDeviceInfo. On success it
' builds the result device from the pre-write snapshot plus sections read back from the device.
' WriteDeviceInfo connects, logs in, locks the device, checks the audit log and reads current
' data. It then rejects conflicting edits and saves an encrypted backup before writing. The writes
' make owned boxes Public, write authentication, re-register tracks and users under renumbered
' IDs, then restore box owners. All of this shares the base class state m_targetDevice,
' m_LastError, m_AuthKey, m_LockKey and m_Fault, and reports progress through NextProgress.
Imports DRADEVIO.bt.psa.v4.BackupV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace SdkLibV69.ComSequence
''' <summary>
''' A host drives the sequence through IComExecutable. It sets Parent and DeviceManagementInfo,
''' calls Execute, waits for TakEnd, then reads Device, ExecuteResult and the error properties.
''' </summary>
Public Class CChangeCounterWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable
    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' Starts as a copy of the target in Execute and is what the Device property returns. On
    ''' failure it stays that unchanged copy; on success Execute rebuilds most of its sections.
    ''' </summary>
    Private m_ResultDevice As CDevice
    ''' <summary>
    ''' Key handed to SaveWithCryptoTo when the backup taken before any write is stored.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' False when there is no target or WriteDeviceInfo fails; callers read it through
    ''' ExecuteResult after TakEnd.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner of the log-status dialogs and the form that progressSuspend and progressResume call
    ''' Invoke on. It must be set through Parent before a Full or NearFull audit log status can come
    ''' up.
    ''' </summary>
    Private m_Parent As System.Windows.Forms.Form
    ''' <summary>
    ''' Raised with False just before a dialog is shown and with True once the dialog is done.
    ''' </summary>
    Public Event PauseProgress(ByVal IsRunning As Boolean) Implements IComExecutable.PauseProgress
    ''' <summary>
    ''' Signature of ParentEnable, so that it can be passed to Form.Invoke.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

    ''' <summary>
    ''' Raised on both ways out of Execute, the early return for a missing target and the normal
    ''' end, so a waiting host is always released.
    ''' </summary>
    Public Event TakEnd() Implements IComExecutable.TakEnd

    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' The log and data folders go to the base class; the data folder later holds the backup file.
    ''' DeviceManagementInfo is not set here, and WriteDeviceInfo needs it to connect.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, _
                  ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
    End Sub

    ''' <summary>
    ''' In this class the values raised rise 10, 20, 30, 40, 50, 60, 70, 90, 100. On a run that
    ''' reaches the end of WriteDeviceInfo, 100 is raised twice: once there and once in Execute.
    ''' </summary>
    Public Event NextProgress(ByVal offset As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' Leaves m_targetDevice's DeviceDataB02 holding whatever WriteDeviceInfo read back, and puts
    ''' the assembled outcome in m_ResultDevice.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute

        ''ProgressBar触らせる
        System.Windows.Forms.Application.DoEvents()

        RaiseEvent NextProgress(10)

        ' Returns before m_LastError is reset, so LastErrorInfo still shows the value from any
        ' earlier use of this instance.
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Return
        End If

        ' Copied before anything is written, so a failed run still hands the host a device equal
        ' to the target it supplied.
        m_ResultDevice = m_targetDevice.Copy

        ' Reset here as well as inside WriteDeviceInfo, so the error code reflects only this run.
        m_LastError = ESDKLIBERROR.NO_ERROR

        ''更新前の情報を取得する
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy

        ''反映させるデータを用意する
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy

        ''本体への反映
        m_ExecuteResult = WriteDeviceInfo()

        ' 100 is raised whether the write succeeded or failed; the outcome is carried by
        ' m_ExecuteResult.
        RaiseEvent NextProgress(100)

        If m_ExecuteResult Then
            ' DeviceDataB01 keeps the device state as it was before this write.
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy


            ''戻す設定
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy

            ''書き込んだやつのB02を戻す
            '認証
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

            'ユーザ情報
            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy

            '管理-共通
            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

            'ストレージ情報
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

            ' After this, DeviceData and DeviceDataB02 of the result hold the same content: the
            ' snapshot with authentication, address and admin sections taken from the re-read
            ' device data.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

        End If

        RaiseEvent TakEnd()
    End Sub

    ''' <summary>
    ''' Returns True only when every step is accepted, and sets LastError to the code of the step
    ''' that failed. GetAdminDataCommon, GetAuthData, GetAddressData and GetAdminData return False
    ''' without setting LastError here. For those, both the error code and the footer chosen in
    ''' Finally depend on what those methods leave in LastError.
    ''' </summary>
    Public Overloads Function WriteDeviceInfo() As Boolean
        ' Empty means no backup needs reporting. It is set once the backup path is built, cleared
        ' when saving fails and again after the file is deleted on success. Finally flags a
        ' restore only when it is non-empty.
        Dim filename As String = ""
        Dim myResult As Boolean
        LastError = ESDKLIBERROR.NO_ERROR
        RaiseEvent NextProgress(20)
        '初期ロギング処理
        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
        '本体とのコネクト処理
        If Not connect(m_DeviceManagementInfo) Then
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If
        RaiseEvent NextProgress(30)
        'ログイン
        If Not login() Then
            LastError = ESDKLIBERROR.LOGIN
            Return False
        Else
            'ログイン後、数秒のウェイト
            If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        ''本体ID情報を取得します
        If Not getDeviceInfo_SupportFunction() Then
            ' This return comes before the Try, so it logs out, writes the footer and closes the
            ' logger itself. No device lock has been taken yet, so there is nothing to release.
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            logout()
            myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
            myLogger.Close()
            Return False
        End If

        Try
            'デバイスロックへ突入
            If enterDeviceLock() = False Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If
            '###ここまでが共通処理###

            Dim MyLogStatus As EAuditLogStatus
            ' A failed status read is reported with the same code as a failed support-function
            ' read.
            If Not GetAuditLogStatus(MyLogStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            ' Full always stops the run. NearFull stops only when the user answers No. Both stops
            ' report USER_CANCEL, so the host cannot tell a cancelled run from a blocked one by
            ' code alone. Any other status goes on without a prompt.
            If MyLogStatus = EAuditLogStatus.Full Then
                '個別エラー:ログがフルだよ？
                ' このエラーではメッセージを表示してユーザーに通知する
                Dim ErrorMessageBox As New CMessageBox
                ' Disables the parent form and pauses progress while the dialog is up. Every
                ' branch, including the No answer, calls progressResume before returning, so the
                ' form is re-enabled.
                progressSuspend()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            ElseIf MyLogStatus = EAuditLogStatus.NearFull Then
                ' Nearログフルではユーザーにメッセージを出して確認だけする
                Dim WarningMessageBox As New CMessageBox
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            Else
                '想定外だけどとりあえず続行・・・・
            End If

            RaiseEvent NextProgress(40)

            '共通管理設定の取得
            If Not GetAdminDataCommon() Then
                Return False
            End If


            ''認証情報を取得します
            If Not GetAuthData() Then
                Return False
            End If

            ''ボックス情報の取得
            If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            ''吸い出し直後にシーケンス内で編集されていたら競合とする

            ''インターフェース
            If Not m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If

            ''セキュリティモード
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If

            ''MarketArea
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If

            RaiseEvent NextProgress(50)

            ''バックアップファイル名を指定
            filename = m_DataFolder & System.IO.Path.DirectorySeparatorChar _
                & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.Admin)

            ''書き戻し前にバックアップを作成します
            Dim backupData As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.Auth)
            myResult = CBackupDataFactory.SaveWithCryptoTo(backupData, filename, m_CryptoKey)

            If Not myResult Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                filename = ""
                Return False
            End If

            '認証情報を書き戻す前に書き込むデータに差し替える
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy

            RaiseEvent NextProgress(60)

            Dim bIsExceptPublicBox As Boolean = True
            '認証モードの設定取得
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                bIsExceptPublicBox = False
            End If


            ''認証設定を書き込む前に、全てのBoxタイプをPublicに変える
            If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If


            '認証設定の設定
            ''認証設定*をデバイスに書き込み
            myResult = WriteAuthentication()

            If Not myResult Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
            ''ユーザーが構成された状態からローカル認証に戻す場合は、ユーザーデータを全削除する
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ''ユーザを削除
                myResult = deleteUserAll(False)
                If Not myResult Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            ''トラックマネジメントがローカル認証に戻す場合はトラックデータを全削除する
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ''ユーザー&トラック情報の削除
                myResult = DeleteTrackAll(False)
                If Not myResult Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            ''IDを振り直す。
            Dim myLinkHash As System.Collections.Hashtable = New System.Collections.Hashtable
            renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, myLinkHash)

            ''認証トラック情報の設定
            myResult = registTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
            If Not myResult Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(70)

            ''認証トラック集計値の登録
            myResult = setTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
            If Not myResult Then
                LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                Return False
            End If

            ' Runs after the track counters are set, using the map built before track
            ' registration; users whose TrackID is not in the map keep it.
            updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, myLinkHash)

            ''IDを振り直す。
            renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

            '認証ユーザ設定の設定
            RaiseEvent NextProgress(90)

            ' Users are registered with the renumbered AuthNo values and relinked TrackIDs
            ' produced just above.
            myResult = registUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
            If Not myResult Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            '認証ユーザの集計値の設定
            myResult = setUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
            If Not myResult Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If
            ' The device's current authentication method picks the list to write. "CardAuth"
            ' writes the full user collection. "BiometricAuth" writes a list built from the
            ' device's existing users and the users to register. Any other value writes no user
            ' data here.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                'ユーザーを書き込む
                myResult = writeUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                If Not myResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                '生体情報認証装置認証
                Dim RegistUserList As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                Dim BiometricRegistUserList As CUserInfoCollection = Nothing
                BiometricRegistUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, RegistUserList)
                'ユーザーを書き込む
                myResult = writeUserAuthData(BiometricRegistUserList, False)
                If Not myResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If
            ''一旦Publicにした箱をもとに戻す
            myResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
            If Not myResult Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
            ''一旦Publicにした箱をもとに戻す(簡易トラックモード)
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then
                myResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If Not myResult Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            ' A failure here is reported with the same code as a failed WriteAuthentication.
            myResult = WritePublicUser()

            If Not myResult Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
            RaiseEvent NextProgress(100)
            ''バックアップファイルは削除してしまう
            System.IO.File.Delete(filename)
            filename = ""
            ''認証設定はカウンター情報と一緒に書き込まれるため、最後に一度取得する
            myResult = GetAuthData()
            If Not myResult Then
                Return False
            End If

            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

            ''Load対象がアドレスなら取得
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                myResult = GetAddressData()
                If Not myResult Then
                    Return False
                End If
                ''アドレスブック中のBOXIDをBOXNAMEに変換
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()

            End If
            ''Load対象が管理設定なら取得
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.Admin) Then
                myResult = GetAdminData()
                If Not myResult Then
                    Return False
                End If
            End If

            ' Finally still runs after this, and the footer it logs is chosen from LastError.
            Return True
            '###以下共通処理###
        Catch ex As Exception
        Finally
            ' This block runs on every Return inside the Try, including the early ones. The
            ' returns after connect and login come before the Try, so there is no unlock, logout
            ' or logger close on those paths.
            Try

                ' On failure, the restore information records only the backup file's name, from
                ' FileInfo.Name, not its folder. The four conflict codes all write the same
                ' "ConflictData" log entry; other codes add no log entry here.
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    ' バックアップファイルの情報をロードしておく
                    If Not filename.Equals("") Then
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim MyFileInfo As New System.IO.FileInfo(filename)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = MyFileInfo.Name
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
                    End Select

                End If

                ''ここまで来たらもう何をやってもいいので一通りやっておく
                ''デバイスロック解除
                exitDeviceLock()
                ' The same optional pause used after login is applied after unlocking and again
                ' after logout.
                If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                ' Device status is read before logout on every path that reaches this block,
                ' success or failure.
                getDeviceStatus()
                logout()
                If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                ' The footer depends on LastError, not on the value being returned.
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                'ロガーのクローズ
                myLogger.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>すべてのシーケンスの中に含めよう。共通1</summary>
    ''' <param name="oUserBoxList"></param>
    ''' <param name="oUserInfoCollection"></param>
    ''' <param name="oAuthenticationServerInfoList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
        ' Walks the device's box list and, for each box marked "Private", asks the device to make
        ' the box's creator the owner again. A non-acknowledged reply is logged and, when
        ' CanContinueBoxChange allows, skipped. Otherwise the walk stops and later boxes are left
        ' as they are. Any exception makes the result False.
        Dim _Result As Boolean
        ' Both values are passed unchanged to every request made by this method.
        Dim RangeCheckIgnoreType As Int32 = 0
        Dim RangeCheckIgnoreWaitTime As Integer = 1000
        _Result = True
        Dim ServerIndex As Int16
        ' Maps server name to Int16 index for each server marked IsEntry. If two entries share a
        ' name, the later one's index wins.
        Dim HashTable As New System.Collections.Hashtable
        Try
            If Not oAuthenticationServerInfoList Is Nothing Then
                For Each authsvr As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If authsvr.IsEntry Then
                        HashTable(authsvr.ServerName) = Convert.ToInt16(authsvr.Index)
                    End If
                Next
            End If

            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim boxVal As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box.CBoxInfo = oUserBoxList(index)
                If boxVal.ComInf.BoxAttribute.Attribute = "Private" Then

                    Dim reqParam, response As String

                    ' The ServerIndex element is added only when the box's server name matches an
                    ' entered server. For example, with an entered server "S1" at Index 2, a box
                    ' on "S1" gets "<ServerIndex>2</ServerIndex>", while a box on an unlisted
                    ' server gets no ServerIndex.
                    If HashTable.Contains(boxVal.ServerName) Then
                        ServerIndex = Convert.ToInt16(HashTable(boxVal.ServerName))
                        ' The creator name is XML-escaped with SecurityElement.Escape before it is
                        ' placed in the request; the keys and BoxID are inserted as they are.
                        reqParam = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(boxVal.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), boxVal.BoxID)

                    Else
                        reqParam = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                 m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(boxVal.CreateInf.UserName), "", boxVal.BoxID)
                    End If
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", reqParam)
                    response = m_Req.Request("AppReqChangeUserBoxOwner", RangeCheckIgnoreType, RangeCheckIgnoreWaitTime, reqParam)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", response)

                    ' m_Response keeps only the reply to the most recent request.
                    m_Response = response
                    If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, boxVal.BoxID, boxVal.CreateInf.UserName)
                        ' On a stop, _Result becomes False and Exit For leaves later Private boxes
                        ' still Public.
                        If CanContinueBoxChange() Then
                            Continue For
                        Else
                            _Result = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate", True, boxVal.BoxID, boxVal.CreateInf.UserName)
                    End If
                End If
            Next
        Catch ex As Exception
            _Result = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            'Exception発生時は移動に失敗したことにする
        End Try
        Return _Result
    End Function


    ''' <summary>
    ''' Hands every box marked "Group" back to a track owner. UserType is Track, UserName and
    ''' TrackID are both the box's TrackID, and ServerIndex is fixed at 1. Failures are handled as
    ''' in ChangeBoxTypeToPrivate, but logged under "ChangeBoxTypeToPrivate_Group".
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim _Result As Boolean
        Dim RangeCheckIgnoreType As Int32 = 0
        Dim RangeCheckIgnoreWaitTime As Integer = 1000
        _Result = True
        Try
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim boxVal As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box.CBoxInfo = oUserBoxList(index)
                If boxVal.ComInf.BoxAttribute.Attribute = "Group" Then

                    Dim reqParam, response As String
                    reqParam = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                            m_AuthKey, m_LockKey, boxVal.TrackID, boxVal.TrackID, boxVal.BoxID)

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", reqParam)
                    response = m_Req.Request("AppReqChangeUserBoxOwner", RangeCheckIgnoreType, RangeCheckIgnoreWaitTime, reqParam)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", response)

                    m_Response = response
                    If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate_Group", False, boxVal.BoxID, boxVal.TrackID)
                        If CanContinueBoxChange() Then
                            Continue For
                        Else
                            _Result = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPrivate_Group", True, boxVal.BoxID, boxVal.TrackID)
                    End If
                End If
            Next
        Catch ex As Exception
            _Result = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            'Exception発生時は移動に失敗したことにする
        End Try
        Return _Result
    End Function


    ''' <summary>
    ''' Makes every "Group" or "Private" box Public with UserName "Public" and ServerIndex 1; boxes
    ''' with other attributes are not touched. A Private box sends TrackID "1", and a Group box
    ''' sends its own TrackID, so a group box with TrackID "7" sends "7". Failures and exceptions
    ''' are handled as in the other owner-change methods.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim _Result As Boolean
        Dim RangeCheckIgnoreType As Int32 = 0
        Dim RangeCheckIgnoreWaitTime As Integer = 1000
        _Result = True
        Try
            For index As Integer = 0 To oUserBoxList.Count - 1
                Dim boxVal As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box.CBoxInfo = oUserBoxList(index)
                If boxVal.ComInf.BoxAttribute.Attribute = "Group" Or boxVal.ComInf.BoxAttribute.Attribute = "Private" Then

                    Dim reqParam, response As String
                    Dim TrackIDData As String
                    If boxVal.ComInf.BoxAttribute.Attribute = "Private" Then
                        TrackIDData = "1"
                    Else
                        TrackIDData = boxVal.TrackID
                    End If
                    reqParam = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                            m_AuthKey, m_LockKey, TrackIDData, boxVal.BoxID)

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", reqParam)
                    response = m_Req.Request("AppReqChangeUserBoxOwner", RangeCheckIgnoreType, RangeCheckIgnoreWaitTime, reqParam)
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", response)

                    m_Response = response
                    If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, boxVal.BoxID, "Public")
                        If CanContinueBoxChange() Then
                            Continue For
                        Else
                            _Result = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPublic", True, boxVal.BoxID, "Public")
                    End If
                End If
            Next
        Catch ex As Exception
            _Result = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            'Exception発生時は移動に失敗したことにする
        End Try
        Return _Result
    End Function

    ''' <summary>
    ''' IDを振り直す
    ''' </summary>
    ''' <param name="oTrackInfoCollection"></param>
    ''' <remarks></remarks>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As System.Collections.Hashtable)
        ' IDs are rebuilt from list position, so tracks with IDs "5" and "9" become "1" and "2".
        ' The link table then holds "5"→"1" and "9"→"2". If two tracks share an old ID, the later
        ' entry's mapping wins. Setting and counter get the same ID, and each track is marked
        ' Modified.
        For index As Integer = 0 To oTrackInfoCollection.Count - 1
            Dim OldID As String = oTrackInfoCollection(index).TrackSetting.TrackID
            Dim NewID As String = (index + 1).ToString
            oTrackInfoCollection(index).TrackSetting.TrackID = NewID
            oTrackInfoCollection(index).TrackCounter.TrackID = NewID
            oTrackInfoCollection(index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
            oTrackIDLinkTable(OldID) = NewID
        Next
    End Sub

    ''' <summary>
    ''' 振り直した結果返されるハッシュテーブルを元に再リンク。
    ''' </summary>
    ''' <param name="oUserInfoCollection"></param>
    ''' <param name="oLinkHash"></param>
    ''' <remarks></remarks>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As System.Collections.Hashtable)
        ' A user with TrackID "9" becomes "2" under the map above. A user whose TrackID is
        ' Nothing, empty or not in the map, say "7", keeps it unchanged.
        For index As Integer = 0 To oUserInfoCollection.Count - 1
            Dim OldID As String = oUserInfoCollection(index).AuthUserSetting.TrackID
            If Not OldID Is Nothing AndAlso Not OldID.Equals("") AndAlso oLinkHash.ContainsKey(OldID) Then
                oUserInfoCollection(index).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(OldID))
            End If
        Next
    End Sub

    ''' <summary>
    ''' IDを振り直す
    ''' </summary>
    ''' <param name="oUserInfoCollection"></param>
    ''' <remarks></remarks>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
        ' AuthNo is rebuilt from position as "1", "2", and so on. Setting and counter are set
        ' alike so each user's counter stays matched to it, and each user is marked Modified.
        For index As Integer = 0 To oUserInfoCollection.Count - 1
            Dim NewID As String = (index + 1).ToString
            oUserInfoCollection(index).AuthUserSetting.AuthNo = NewID
            oUserInfoCollection(index).AuthCounter.AuthNo = NewID
            oUserInfoCollection(index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
    End Sub

    ''' <summary>
    ''' Gives the result device built by Execute, not the target passed to the constructor. A value
    ''' set here is replaced when Execute starts.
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

    ''' <summary>
    ''' Must be set before Execute when a log-status dialog can appear, since progressSuspend and
    ''' progressResume call Invoke on it.
    ''' </summary>
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the base class field that connect and the load checks use.
    ''' </summary>
    Public Shadows Property DeviceManagementInfo() As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return MyBase.m_DeviceManagementInfo
        End Get
        Set(ByVal value As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            MyBase.m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the fault code held in the base m_Fault, which the owner-change methods here set from
    ''' a non-acknowledged reply.
    ''' </summary>
    Public Shadows Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return MyBase.m_Fault.faultcode
        End Get
        Set(ByVal Value As Integer)
            MyBase.m_Fault.faultcode = Value
        End Set
    End Property

    Public Shadows Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return MyBase.m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            MyBase.m_LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when no fault has been recorded.
    ''' </summary>
    Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            If MyBase.m_Fault Is Nothing Then
                Return ""
            End If
            Return MyBase.m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            MyBase.m_Fault.faultstring = Value
        End Set
    End Property

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>DeviceManagementInfoのLoad対象情報を使用し機能とLoad元がデバイスであるか否かを返す--------------------------------------------
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">対象となるDeviceManagementInfo</param>
    ''' <returns>機能のいずれかでもLoad元に本体が含まれているときTrue</returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' Checks Admin, then CSV, then Address, and returns True at the first one set to load from
        ' the device; False if none is.
        If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Admin) Then
            '機能のいずれかが本体から取得されるのならTrue
            Return True
        ElseIf Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.CSV) Then
            '機能のいずれかが本体から取得されるのならTrue
            Return True
        ElseIf Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then
            '機能のいずれかが本体から取得されるのならTrue
            Return True
        Else
            Return False
        End If
    End Function
    '''<summary>DeviceManagementInfoのうち、指定された機能を使用しLoad元がデバイスであるか否を返す</summary>
    '''<param name="_DeviceManagementInfo">対象となるDeviceManagementInfo</param>
    '''<param name="_Function">対象となる機能</param>
    '''<returns>対象となる機能がLoad元に本体が含まれているときTrue</returns>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        ' True only when the function is marked to load and its load option is FromDevice; loading
        ' from any other source gives False.
        Dim loadconfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If loadconfig.DoLoad AndAlso loadconfig.LoadOption = CEnumDefine.ELoadOption.FromDevice Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>処理を停止し、親画面を操作不可にします-------------------------------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressSuspend()
        ' Pausing is announced before the form is disabled. progressResume does the reverse,
        ' re-enabling the form before announcing the resume.
        RaiseEvent PauseProgress(False)
        ' Invoke runs ParentEnable on the thread that owns the form, as Windows Forms requires
        ' when this sequence runs on another thread.
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
    End Sub

    ''' <summary>親画面を操作可能にし、処理を再開します-----------------------------------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressResume()
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' Returns an empty string until the base logger exists, for example before Execute has started
    ''' logging.
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If MyBase.myLogger Is Nothing Then
                Return ""
            End If
            Return MyBase.myLogger.FileName
        End Get
    End Property

    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub

    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property
End Class
End Namespace
