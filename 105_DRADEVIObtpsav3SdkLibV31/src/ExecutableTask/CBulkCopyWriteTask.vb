' Copies user authentication, address book and license settings from a source device object onto a
' connected target device in one locked session. Execute first resolves the source device from
' DeviceDataList, then ExecuteBulkCopyWrite connects, logs in, locks and reads the target's
' capabilities. For each function enabled in the device management info, a convert helper fills
' the target's DeviceData from the source's DeviceDataB02, a BulkCopy write method sends it, and
' the result is read back. The source object, the target object, m_ExecuteResult and LastError are
' shared across these steps. A Finally block unlocks, logs out, disconnects, writes the log footer
' and raises TaskEnd, whether the run succeeded or not.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports System.Reflection

Imports Modest = DRADEVIO.bt.psa.v3.DataObjectV31

Imports SdkConvert = DRADEVIO.bt.psa.v3.DataConvertV31


Imports DRADEVIO.bt.psa.v3.SdkLibV31.FileConfig

Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity

Namespace ExecutableTask
    ''' <summary>
    ''' Runs as an IExecutableTask on top of the CSdkSequence device session. Results are reported
    ''' through ExecuteResult, through LastError inherited from the base class, and through the
    ''' ResultStatus of the management info. Progress is reported through the NextProgress and
    ''' OnProgress events.
    ''' </summary>
    Public Class CBulkCopyWriteTask
        Inherits CSdkSequence
        Implements IExecutableTask

        ''' <summary>
        ''' Starts False and is set True only at the very end of a successful run. Every early exit
        ''' sets or leaves it False, which also selects the error footer.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Holds the device whose DeviceDataB02 is read as the copy source. It is filled by the
        ''' Device property setter or by setSourceDevice, and the convert helpers need it to be
        ''' non-null.
        ''' </summary>
        Private m_SourceDevice As Modest.CDevice     '編集元Device
        ''' <summary>
        ''' Raised only once, with 30, after the authentication write. It is separate from
        ''' NextProgress, which carries the main percentages.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Any logger that is already open is closed and replaced by a new CFileLogger for
        ''' logFileName in the base class's log folder.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            'Logfileが既に存在する場合はCloseしとく
            If myLogger IsNot Nothing Then
                ' The old logger is closed before the reference is dropped, so it is not left open
                ' when it is replaced.
                myLogger.Close()
                myLogger = Nothing
            End If

            ' The file name must be stored before the logger is built, because the constructor
            ' below reads m_LogFileName.
            m_LogFileName = logFileName

            myLogger = New CFileLogger(m_LogFolder, m_LogFileName)
        End Sub

        ''' <summary>
        ''' The source device is resolved first, because the convert helpers called during the write
        ''' read m_SourceDevice.
        ''' </summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            'ソースデバイスの設定
            setSourceDevice()

            ' Uses whatever was assigned through the DeviceManagementInfo property.
            ' ExecuteBulkCopyWrite then stores its argument back into the same field.
            ExecuteBulkCopyWrite(m_DeviceManagementInfo)
        End Sub


        ''' <summary>
        ''' Builds a fresh target object and opens the device session. It reads the target's state,
        ''' then runs the auth, address and license steps in that order, each gated by
        ''' IsLoadFunction. Any failing step exits at once, but cleanup in Finally always runs.
        ''' </summary>
        Public Sub ExecuteBulkCopyWrite(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo)
            'Deviceオブジェクトの作成
            m_targetDevice = New Modest.CDevice

            'SysObjectIDの更新
            m_targetDevice.SysObjectId = _DeviceManagementInfo.SysObjectId

            'Deviceオブジェクトの初期化
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy

            ' Both snapshots are taken from the newly created target object before anything is
            ' read from the device.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            ' The error state is reset at the start, so any error code seen later comes from this
            ' run.
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            m_DeviceManagementInfo = _DeviceManagementInfo
            ' The status is pessimistic: it stays ERRORExit unless the run reaches the NormalExit
            ' assignment at the end of the Try. Every Exit Sub and every exception therefore
            ' reports an error.
            m_DeviceManagementInfo.ResultStatus = DeviceManagement.CDeviceManagementInfo.EResultStatus.ERRORExit

            'ログにヘッダを出力
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.BulkCopy"))

            ' Reports 20 percent before the connection is attempted.
            RaiseEvent NextProgress(20)

            ' An Exit Sub inside this Try still runs the Finally block, so every early return goes
            ' through unlock, logout, disconnect and TaskEnd.
            Try
                '機器に接続
                If Me.Connect(_DeviceManagementInfo) = False Then
                    ' A connection failure stops the run before login. The Finally block still
                    ' attempts logout and disconnect.
                    LastError = ESDKLIBERROR.CONNECT
                    m_ExecuteResult = False
                    Exit Sub
                End If


                'ログイン
                If Me.Login(_DeviceManagementInfo) = False Then
                    LastError = ESDKLIBERROR.LOGIN
                    m_ExecuteResult = False
                    Exit Sub
                End If
                ' When the delay is nonzero, the code waits AFTER_LOGIN_WAIT milliseconds after
                ' login before sending further requests. The same delay is used after unlock and
                ' after logout in the Finally block.
                If (AFTER_LOGIN_WAIT <> 0) Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '機能一覧取得
                If Me.GetSupportFunction() = False Then
                    ' This first read of the supported functions happens before the device lock is
                    ' taken.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_ExecuteResult = False
                    Exit Sub
                End If

                'デバイスロック
                If Me.EnterDeviceLock() = False Then
                    'デバイスロックに失敗した場合は終了
                    m_ExecuteResult = False
                    ' No LastError is set here; the Finally block's footer still reports an error,
                    ' because m_ExecuteResult is False.
                    Exit Sub
                End If
                '機能一覧取得
                If Me.GetSupportFunction() = False Then
                    ' The supported-function list is read a second time, now while the device lock
                    ' is held.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_ExecuteResult = False
                    Exit Sub
                End If

                'ネットワークファックス機能の設定の取得
                If Me.GetNetworkFaxSetting() = False Then
                    ' A failure to read the network fax setting is reported with the same code as
                    ' the supported-function read.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_ExecuteResult = False
                    Exit Sub
                End If

                'オプション一覧取得
                If Me.GetLoadingOption() = False Then
                    ' The HDD check below reads LoadingOption from the target's DeviceDataB02.
                    LastError = ESDKLIBERROR.GET_OPTION
                    m_ExecuteResult = False
                    Exit Sub
                End If

                '管理者認証の有無を取得
                If Me.GetAuthDeviceSetting() = False Then
                    LastError = ESDKLIBERROR.GETAUTH_DEVICESETTING
                    m_ExecuteResult = False
                    Exit Sub
                End If


                'HDDチェック
                If Convert.ToBoolean(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) = False Then
                    ' A target without an installed HDD is rejected as NOT_SUPPORT_DEVICE. The
                    ' Installed value goes through Convert.ToBoolean, so a value it cannot convert
                    ' throws and ends in the Catch block.
                    LastError = ESDKLIBERROR.NOT_SUPPORT_DEVICE
                    m_ExecuteResult = False
                    Exit Sub
                End If

                'FAX設定情報の取得
                If Me.GetFaxSetting() = False Then
                    ' A failure to read the FAX settings is reported as GET_OPTION, the same code
                    ' as the option read.
                    LastError = ESDKLIBERROR.GET_OPTION
                    m_ExecuteResult = False
                    Exit Sub
                End If

                ' Reports 40 percent once the device state has been read and before any write.
                RaiseEvent NextProgress(40)

                'ユーザ認証情報
                If _DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.UserData) = True Then

                    '書き込み元の認証設定情報のコピーを取る
                    convertAuthData(m_SourceDevice, m_targetDevice)

                    '書き込み先機種の更新前の認証設定情報を取得する
                    If Me.GetAuthPermanentSetting() = False Then
                        ' No LastError is set for this failure. The footer still reports an error
                        ' because m_ExecuteResult is False.
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    'SimpleAuthenticateModeがオンの場合、オフにできないので
                    'SimpleAuthenticateModeがオンの時はコピー処理をスキップする
                    If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> Modest.Device.UserAuth.CAuthSetting.EAuthModeSimple.None) Then
                        ' If the target already has SimpleAuthenticateMode set to anything other
                        ' than None, the whole task stops here with CONFLICT_AUTHDATA. The address
                        ' book and license steps are then never run.
                        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                        m_ExecuteResult = False
                        ' Writes the resource message for this conflict to the log.
                        Me.log("Bulkcopy.AuthData.AlreadOn", False)
                        Exit Sub
                    End If


                    '認証設定情報の書き込み
                    If Me.WriteAuthDataBulkCopy(m_targetDevice) = False Then
                        ' WriteAuthDataBulkCopy sets its own LastError, so this caller only
                        ' records the failure.
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    RaiseEvent OnProgress(30)

                    ' Authentication data is read back after the write. A failed read is reported
                    ' as CONFLICT_AUTHDATA.
                    If Me.GetAuthData() = False Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                End If

                ' Reports 60 percent whether or not the user data step ran.
                RaiseEvent NextProgress(60)

                ' The address book step also carries the scan content, prefix, subject and suffix
                ' lists, which convertAddressData copies from the source.
                If _DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AddressBook) = True Then

                    ' The scan settings are read before conversion, because convertAddressData
                    ' builds the target's Scan settings from the target's DeviceDataB02 Scan.
                    If Me.GetScanSetting() = False Then
                        LastError = ESDKLIBERROR.GETSCANSETTING
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    'コピー対称にできない宛先および送信先を削除するなど
                    convertAddressData(m_SourceDevice, m_targetDevice)

                    '宛先情報の書き込み
                    If Me.WriteAddressDataBulkCopy(m_targetDevice) = False Then
                        ' REGIST_ABBR overwrites the more specific code that
                        ' WriteAddressDataBulkCopy may have set, such as DELETE_PROGRAMKEY or
                        ' REGIST_GROUPABBR.
                        LastError = ESDKLIBERROR.REGIST_ABBR
                        m_ExecuteResult = False
                        Exit Sub
                    End If
                    ' The scan settings are written only after all address entries have been
                    ' registered. A failure here is reported as GETSCANSETTING.
                    If Me.WriteScanSetting() = False Then
                        LastError = ESDKLIBERROR.GETSCANSETTING
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    ' Reports 80 percent after the address and scan writes.
                    RaiseEvent NextProgress(80)

                    '宛先情報の書き込みの結果を確認する為に情報を再取得する
                    If Me.GetAddressData() = False Then
                        ' A failure to read back the address data after writing is reported as
                        ' GETABBR.
                        LastError = ESDKLIBERROR.GETABBR
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                End If


                ' Raised whether or not the address step ran, so progress reaches 80 percent
                ' before the license step in every successful path.
                RaiseEvent NextProgress(80)

                '個別カスタマイズライセンス機能を含む場合
                If _DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.License) = True Then

                    '個別カスタマイズライセンス機能の設定情報のコピー
                    convertReferLicenceData(m_SourceDevice, m_targetDevice)

                    '個別カスタマイズライセンス機能情報の書き込み機能の呼び出し
                    If Me.WriteReferLicenceSetting() = False Then
                        ' The license write uses the list that convertReferLicenceData placed in
                        ' the target's DeviceData.
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    '個別カスタマイズライセンス機能情報の取得
                    If Me.GetReferLicenceSetting() = False Then
                        ' A failure to read back the license settings after writing is reported as
                        ' GET_REFERLICENCESETTING.
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                End If

                ' This line is reached only when every step enabled for this run has succeeded.
                m_DeviceManagementInfo.ResultStatus = DeviceManagement.CDeviceManagementInfo.EResultStatus.NormalExit

                m_ExecuteResult = True
            Catch ex As Exception
                ' LastError is left as it was; the footer below also reports an error when
                ' m_ExecuteResult is False.
                m_ExecuteResult = False
                ' Any exception keeps the status at ERRORExit.
                m_DeviceManagementInfo.ResultStatus = DeviceManagement.CDeviceManagementInfo.EResultStatus.ERRORExit
            Finally
                ' Cleanup has its own Try, so an exception during teardown still reaches the inner
                ' Finally that raises TaskEnd.
                Try
                    'エラー内容をログに記録
                    If Me.LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR OrElse Not m_ExecuteResult Then
                        ' On any error path, the last API error is fetched before the unlock,
                        ' logout and disconnect calls below.
                        GetLastOpenApiError()
                    End If

                    ' Reports 100 percent at the start of cleanup, on success and failure alike.
                    RaiseEvent NextProgress(100)
                    '排他制御の解除
                    ExitDeviceLock()
                    ' The teardown runs in reverse of setup: unlock, then logout, then disconnect,
                    ' with the same wait as after login.
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'ログアウト
                    Logout()
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '接続中の機器と切断
                    DisConnect()

                    ' The success footer needs both NO_ERROR and m_ExecuteResult True. Paths that
                    ' only clear m_ExecuteResult, such as a lock failure or an exception, still
                    ' log the error footer.
                    If Me.LastError = ESDKLIBERROR.NO_ERROR AndAlso m_ExecuteResult Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' The logger is closed at the end of every run, and a failure to close it is
                    ' ignored so cleanup can continue.
                    Try
                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try


                    ' Drops the reference to the base class's SDK object after the disconnect.
                    m_sdk = Nothing

                Catch ex As Exception
                Finally
                    ' PauseProgress(False) is raised, then the code waits 500 ms before TaskEnd.
                    ' Errors here are ignored so that TaskEnd is still raised.
                    Try
                        RaiseEvent PauseProgress(False)
                        System.Threading.Thread.Sleep(500)
                    Catch ex As Exception

                    End Try
                    ' TaskEnd is always the last event of a run, raised after all cleanup in every
                    ' path.
                    RaiseEvent TaskEnd()
                End Try

            End Try
        End Sub


        ''' <summary>
        ''' 個別カスタマイズライセンス機能設定情報のコピー
        ''' </summary>
        ''' <param name="sourceDevice"></param>
        ''' <param name="destinationDevice"></param>
        ''' <remarks></remarks>
        Private Sub convertReferLicenceData(ByVal sourceDevice As Modest.CDevice, ByVal destinationDevice As Modest.CDevice)

            'デバイス情報に個別カスタマイズライセンス機能設定の格納場所を生成
            destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList = New Modest.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList


            '書き込み元の個別カスタマイズライセンス機能設定が取得できていない場合
            If sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                ' The destination list is replaced with a new empty list before these checks. A
                ' source without license settings therefore leaves the target with an empty list
                ' rather than earlier contents. The destination's ReferLicenceSetting must already
                ' exist.
                Return
            End If

            ' The same empty-list result applies when the source has the setting but no group
            ' list.
            If sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return
            End If


            'デバイス情報にコピー元のデバイス情報を格納する
            For intCnt As Integer = 0 To sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count - 1
                ' Items are added in the source's index order, from 0 to Count - 1.
                destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Add(sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList(intCnt))
            Next
        End Sub


        ''' <summary>
        ''' 認証情報コピー
        ''' </summary>
        ''' <param name="sourceDevice"></param>
        ''' <param name="destinationDevice"></param>
        ''' <remarks></remarks>
        Private Sub convertAuthData(ByVal sourceDevice As Modest.CDevice, ByVal destinationDevice As Modest.CDevice)
            ' Reused for each track entry while copying.
            Dim trackInfo As Modest.Device.UserAuth.CTrackInfo

            ' Reused for each user entry while copying.
            Dim userInfo As Modest.Device.UserAuth.CUserInfo

            '管理者認証設定情報の格納場所の生成とコピー
            destinationDevice.DeviceData.Authentication.AuthSetting = sourceDevice.DeviceDataB02.Authentication.AuthSetting.Copy()


            '管理者機器認証設定情報の格納場所の生成とコピー
            destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()


            'デバイス情報にコピー元のデバイス情報を格納する
            destinationDevice.DeviceData.Authentication.UserCollection.Clear()
            ' The target's user list has just been cleared, so it ends up with exactly the
            ' source's users. For an empty source, Count - 1 is -1, so the loop is skipped.
            For intCnt As Integer = 0 To sourceDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                userInfo = sourceDevice.DeviceDataB02.Authentication.UserCollection.Item(intCnt).Copy()
                ' Each copied user is marked Appended, so it is treated as a new entry when
                ' written.
                userInfo.EditFlag = Modest.Device.Common.CEnumDefine.EEditFlag.Appended
                ' Each copied user goes to the target with an empty AuthNo.
                userInfo.AuthUserSetting.AuthNo = ""
                destinationDevice.DeviceData.Authentication.UserCollection.Add(userInfo)
            Next


            ' The target's track list is cleared first, so repeated conversions do not accumulate
            ' duplicates.
            destinationDevice.DeviceData.Authentication.TrackCollection.Clear()
            ' 書込み元の全ての認証情報を取得する。
            For intCnt As Integer = 0 To sourceDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                ' Each track entry is copied, marked Appended and given an empty TrackID, in the
                ' same way as the users.
                trackInfo = sourceDevice.DeviceDataB02.Authentication.TrackCollection.Item(intCnt).Copy
                trackInfo.EditFlag = Modest.Device.Common.CEnumDefine.EEditFlag.Appended
                trackInfo.TrackSetting.TrackID = ""
                destinationDevice.DeviceData.Authentication.TrackCollection.Add(trackInfo)
            Next

        End Sub

        ''' <summary>
        ''' アドレス帳情報コピー
        ''' </summary>
        ''' <param name="sourceDevice"></param>
        ''' <param name="destinationDevice"></param>
        ''' <remarks></remarks>
        Private Sub convertAddressData(ByVal sourceDevice As Modest.CDevice, ByVal destinationDevice As Modest.CDevice)

            '書込み先FAXエントリー禁止
            Dim prohibitionEntrySendMode_Fax As Boolean = Not supportFax(destinationDevice)
            ' Each flag is True when the target lacks that transport. For example, on a target
            ' where IsSupportFax is False, every Fax entry and every Fax group is excluded.
            Dim prohibitionEntrySendMode_IFax As Boolean = Not supportIFax(destinationDevice)
            Dim prohibitionEntrySendMode_SipFax As Boolean = Not supportSipFax(destinationDevice)
            Dim prohibitionEntrySendMode_IpAddressFax As Boolean = Not supportIpAddressFax(destinationDevice)

            '宛先登録不可リスト
            Dim prohibitionEntryAbbrList As New System.Collections.ArrayList()
            ' These lists collect the AbbrNo and GroupAbbrNo of excluded entries. They are used
            ' later to strip group members and to drop program keys that point at excluded
            ' entries.
            Dim prohibitionEntryGroupAbbrList As New System.Collections.ArrayList()

            'リストの初期化
            destinationDevice.DeviceData.Address.AbbrCollection.Clear()
            ' All three target collections are emptied, so the target ends up holding only the
            ' converted source entries.
            destinationDevice.DeviceData.Address.GroupAbbrCollection.Clear()
            destinationDevice.DeviceData.Address.ProgramKeyCollection.Clear()


            '宛先ループ
            Dim isEntryProgramKey As Boolean
            ' Each source abbreviation entry is either added to the target or recorded in the
            ' exclusion list.
            For tabIndex As Integer = 0 To sourceDevice.DeviceDataB02.Address.AbbrCollection.Count - 1

                Dim srcAbrr As Modest.Device.Address.CAbbr = sourceDevice.DeviceDataB02.Address.AbbrCollection.Item(tabIndex).Copy()

                ' Entries where IsEntry is False are skipped entirely and are not recorded in the
                ' exclusion list either.
                If True = srcAbrr.IsEntry() Then
                    ' The ElseIf chain takes the first match. Entries with SendMode Ifax are
                    ' excluded no matter what the target supports. Fax, SipFax, IPAddressFax and
                    ' IFax entries are excluded only when their flag is set.
                    If True = prohibitionEntrySendMode_Fax AndAlso srcAbrr.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.Fax Then
                        '登録不可
                        prohibitionEntryAbbrList.Add(srcAbrr.AbbrNo)
                    ElseIf srcAbrr.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.Ifax Then
                        prohibitionEntryAbbrList.Add(srcAbrr.AbbrNo)
                    ElseIf True = prohibitionEntrySendMode_SipFax AndAlso srcAbrr.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.SipFax Then
                        prohibitionEntryAbbrList.Add(srcAbrr.AbbrNo)
                    ElseIf True = prohibitionEntrySendMode_IpAddressFax AndAlso srcAbrr.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.IPAddressFax Then
                        prohibitionEntryAbbrList.Add(srcAbrr.AbbrNo)
                    ElseIf True = prohibitionEntrySendMode_IFax AndAlso srcAbrr.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.IFax Then
                        prohibitionEntryAbbrList.Add(srcAbrr.AbbrNo)
                    Else

                        With srcAbrr
                            ' On a target that supports a second fax line but has Line2 set to
                            ' ReceiveOnly, a Fax entry that sends on Line2 is switched to Line1.
                            ' Entries on Line1 are left as they are.
                            If .WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.Fax AndAlso
                               destinationDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd AndAlso
                               destinationDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") AndAlso
                               .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                            End If
                        End With

                        ' Copied entries are marked Appended so they are registered as new on the
                        ' target.
                        srcAbrr.EditFlag = Modest.Device.Common.CEnumDefine.EEditFlag.Appended
                        destinationDevice.DeviceData.Address.AbbrCollection.Add(srcAbrr)
                    End If
                End If
            Next

            'アドレス帳グループ
            For grpAbbrIndex As Integer = 0 To sourceDevice.DeviceDataB02.Address.GroupAbbrCollection.Count - 1

                ' Groups are checked after all abbreviations, so the exclusion list is complete by
                ' the time members are stripped.
                Dim srcGroupAbrr As Modest.Device.Address.CGroupAbbr = sourceDevice.DeviceDataB02.Address.GroupAbbrCollection.Item(grpAbbrIndex).Copy()

                If srcGroupAbrr.IsEntry() Then

                    ' A Fax group on a target without fax is excluded as a whole, and its number
                    ' is recorded.
                    If True = prohibitionEntrySendMode_Fax AndAlso srcGroupAbrr.WhatIsMySendGroup() = Modest.Device.Common.CEnumDefine.SendGroupType.Fax Then
                        '登録不可
                        prohibitionEntryGroupAbbrList.Add(srcGroupAbrr.GroupAbbrNo)
                    Else
                        ' Members are stripped only when at least one of the four flags is set.
                        ' Otherwise AbbrNoList is kept unchanged.
                        If prohibitionEntrySendMode_Fax OrElse prohibitionEntrySendMode_IFax OrElse prohibitionEntrySendMode_SipFax OrElse prohibitionEntrySendMode_IpAddressFax Then
                            '登録不可リストに含まれるエントリーを削除
                            For abbrindex As Integer = 0 To prohibitionEntryAbbrList.Count - 1
                                ' The exclusion list is an ArrayList of Object, so each value is
                                ' turned into a string before it is compared with AbbrNoList.
                                If srcGroupAbrr.AbbrNoList.Contains(Convert.ToString(prohibitionEntryAbbrList.Item(abbrindex))) Then
                                    srcGroupAbrr.AbbrNoList.Remove(Convert.ToString(prohibitionEntryAbbrList.Item(abbrindex)))
                                End If
                            Next
                        End If

                        ' A group that has lost all its members is excluded too. For example, a
                        ' group whose only members are 3 and 5, both excluded Fax entries, ends
                        ' with an empty list. Its number is then recorded, and program keys that
                        ' point at it are dropped.
                        If srcGroupAbrr.AbbrNoList.Count = 0 Then
                            prohibitionEntryGroupAbbrList.Add(srcGroupAbrr.GroupAbbrNo)
                        Else
                            srcGroupAbrr.EditFlag = Modest.Device.Common.CEnumDefine.EEditFlag.Appended
                            destinationDevice.DeviceData.Address.GroupAbbrCollection.Add(srcGroupAbrr)
                        End If
                    End If
                End If
            Next

            '同じオプション構成の機種かどうか
            Dim prohibitionEntryProgramKey As Boolean = Not IsSameOptionMfp(sourceDevice, destinationDevice)

            'プログラムキー
            For programKeyIndex As Integer = 0 To sourceDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1

                ' Program keys are handled last, because the checks below read both exclusion
                ' lists.
                Dim srcProgramKey As Modest.Device.Address.CProgramKey = sourceDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(programKeyIndex).Copy()

                ' Starts as True. Each check below can only set it to False, so the checks do not
                ' depend on their order and any single hit drops the key.
                If srcProgramKey.IsEntry() Then
                    isEntryProgramKey = True

                    'エントリー可否チェック
                    If True = prohibitionEntrySendMode_Fax AndAlso
                            srcProgramKey.WhatIsMySendGroup() = Modest.Device.Common.CEnumDefine.SendGroupType.Fax Then
                        ' A Fax-group program key is dropped on a target without fax.
                        isEntryProgramKey = False
                    End If

                    If srcProgramKey.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.Abbr AndAlso
                            prohibitionEntryAbbrList.Contains(srcProgramKey.SendConfiguration.AddressInfo.AbbrNo) Then
                        ' A key that sends to a single abbreviation is dropped when that AbbrNo
                        ' was excluded above.
                        isEntryProgramKey = False
                    End If

                    If srcProgramKey.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso
                       prohibitionEntryGroupAbbrList.Contains(srcProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo) Then
                        ' A key that sends to a group is dropped when that GroupAbbrNo was
                        ' excluded or emptied above.
                        isEntryProgramKey = False
                    End If

                    If srcProgramKey.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.Ifax Then
                        ' Ifax program keys are dropped on every target, matching the treatment of
                        ' Ifax entries.
                        isEntryProgramKey = False
                    End If

                    If True = prohibitionEntrySendMode_SipFax AndAlso srcProgramKey.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.SipFax Then
                        ' SipFax, IPAddressFax and IFax keys are dropped only when the target
                        ' lacks that transport.
                        isEntryProgramKey = False
                    End If

                    If True = prohibitionEntrySendMode_IpAddressFax AndAlso srcProgramKey.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.IPAddressFax Then
                        isEntryProgramKey = False
                    End If

                    If True = prohibitionEntrySendMode_IFax AndAlso srcProgramKey.WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.IFax Then
                        isEntryProgramKey = False
                    End If

                Else
                    ' Program keys where IsEntry is False are never copied.
                    isEntryProgramKey = False
                End If

                If isEntryProgramKey Then
                    srcProgramKey.EditFlag = Modest.Device.Common.CEnumDefine.EEditFlag.Appended

                    With srcProgramKey
                        ' The same Line2-to-Line1 switch used for abbreviations is applied to Fax
                        ' program keys.
                        If .WhatIsMySendMode() = Modest.Device.Common.CEnumDefine.SendModeType.Fax AndAlso
                           destinationDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd AndAlso
                           destinationDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") AndAlso
                           .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                        End If

                    End With


                    ' When the two devices differ in SysObjectId, supported functions or HDD, the
                    ' key is still copied. Its EnableCommunicationSetting and EnableScanSetting
                    ' are set to the string "False".
                    If prohibitionEntryProgramKey Then
                        'プログラムキーの機種依存項目をFalse初期化
                        srcProgramKey.EnableCommunicationSetting = Boolean.FalseString
                        srcProgramKey.EnableScanSetting = Boolean.FalseString
                    End If
                    destinationDevice.DeviceData.Address.ProgramKeyCollection.Add(srcProgramKey)
                End If
            Next

            ' The Scan settings start as the target's own DeviceDataB02 values. Only the four
            ' lists below are taken from the source, and every other scan setting keeps the
            ' target's value.
            destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan = destinationDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            With destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                ' Each list is taken from the source with Copy(). The source's Scan lists must
                ' therefore be non-null.
                .ContentSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Copy()
                .PrefixSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Copy()
                .SubjectSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Copy()
                .SuffixSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Copy()
            End With

        End Sub

        ''' <summary>
        ''' 同じオプション情報であること
        ''' </summary>
        ''' <param name="device1"></param>
        ''' <param name="device2"></param>
        ''' <returns></returns>
        Private Function IsSameOptionMfp(device1 As Modest.CDevice, device2 As Modest.CDevice) As Boolean

            '機器の比較
            If Not device1.SysObjectId.Equals(device2.SysObjectId) Then
                ' Devices with different SysObjectId never count as having the same options.
                Return False
            End If

            '機能
            If Not device1.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Equals(device2.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                ' Compares the two SupportFunction objects using whatever Equals that type
                ' defines.
                Return False
            End If

            'HDD
            If Not device1.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(device2.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                ' The HDD Installed values must also be equal.
                Return False
            End If

            ' Returns True only when all three comparisons above match.
            Return True
        End Function

        Private Function supportFax(device As Modest.CDevice) As Boolean
            ' Reads only the supported-function flag and does not look at any fax setting.
            Return device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax
        End Function

        Private Function supportIFax(device As Modest.CDevice) As Boolean
            ' Reads only the IsSupportIfax flag of the device.
            Return device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        Private Function supportSipFax(device As Modest.CDevice) As Boolean
            ' Returns True only when fax is supported, the SIP adapter is supported and the
            ' network fax TypeInfo is exactly "SipFax".
            Dim isSupportFax = supportFax(device)
            Dim isSupportSipAdapter As Boolean = device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter
            Dim isSipFax As Boolean = False
            ' The TypeInfo comparison is an exact string match.
            If device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                isSipFax = True
            End If
            If isSupportFax AndAlso isSupportSipAdapter AndAlso isSipFax Then
                Return True
            End If

            Return False
        End Function
        Private Function supportIpAddressFax(device As Modest.CDevice) As Boolean
            ' Returns True only when fax is supported and TypeInfo is exactly "IPAddressFax".
            ' Because TypeInfo holds one value, this and supportSipFax cannot both be True for the
            ' same device.
            Dim isSupportFax = supportFax(device)
            Dim isIpAddress As Boolean = False
            If device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                isIpAddress = True
            End If
            If isSupportFax AndAlso isIpAddress Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Writes the authentication data already placed in the target's DeviceData. The admin auth
        ''' setting and the device-auth setting stop the method with False at once. The later
        ''' public-user, track, user and user-data steps only clear bolResult and keep going, so
        ''' LastError ends up holding the code of the last step that failed.
        ''' </summary>
        Protected Function WriteAuthDataBulkCopy(ByVal destinationDevice As Modest.CDevice) As Boolean

            Dim bolResult As Boolean
            Dim bolIsUserAuth As Boolean

            Dim userList As Modest.Device.UserAuth.CUserInfoCollection
            Dim trackList As Modest.Device.UserAuth.CTrackInfoCollection

            Dim publicUser As Modest.Device.UserAuth.CUserInfo

            'コピー元ユーザ認証情報取得
            userList = destinationDevice.DeviceData.Authentication.UserCollection.Copy()
            ' The user and track lists are copied before any write, so the writes below work from
            ' the converted data.
            trackList = destinationDevice.DeviceData.Authentication.TrackCollection.Copy()


            '公開ユーザ情報準備
            publicUser = New Modest.Device.UserAuth.CUserInfo
            ' The public user is a new CUserInfo that carries only the PublicUserSetting from the
            ' auth setting.
            publicUser.AuthUserSetting = destinationDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting

            '管理者認証設定情報の書込み
            If Me.SetAuthPermanentSetting(destinationDevice) = False Then
                ' A failure to write the admin auth setting stops the method before any
                ' device-auth or user data is written.
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            '管理者機器認証設定情報の書き込み
            destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = destinationDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()

            '管理者機器認証設定情報の書込み
            '認証デバイス設定が "なし"のときは、ログイン後の処理をスキップすること。
            If Not destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                ' The AuthDeviceSetting sent here was just replaced with the target's own
                ' DeviceDataB02 value. When that method is "None", nothing is written.
                If Me.WriteAuthDeviceSetting(destinationDevice) = False Then
                    LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                    Return False
                End If
            End If

            ' From here on, failures clear bolResult but do not return early.
            bolResult = True

            '公開ユーザ情報の書込み
            If isPublicOn(destinationDevice.DeviceData.Authentication.AuthSetting) AndAlso
                Me.RegistPublicUserSetting(publicUser) = False Then
                ' The public user is written only when isPublicOn is True for the copied auth
                ' setting.
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                bolResult = False
            End If

            '部門設定情報の書込み
            If isTrackManagementOn(destinationDevice.DeviceData.Authentication.AuthSetting) AndAlso
                Me.RegistTrackSettingForBulkCopy(trackList) = False Then
                ' The track list is registered before the users, and only when track management is
                ' on.
                LastError = ESDKLIBERROR.SET_TRACK
                bolResult = False
            End If

            'IsUpdateUserはtrue固定
            bolIsUserAuth = True

            '認証方式サーバー認証では書込みできない為
            'サーバー認証の場合は書込み処理をスキップする
            If (destinationDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()) Then
                ' Inside the block below, server mode is already excluded, so
                ' RegistUserAuthSettingForBulkCopy always receives True there.
                bolIsUserAuth = False
            End If

            'ユーザ認証のON/OFFチェック
            If isUserAuthOn(destinationDevice.DeviceData.Authentication.AuthSetting) AndAlso Not destinationDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then

                '部門管理ありの場合は、部門名を部門IDに変換する
                If isTrackManagementOn(destinationDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Track names on the users are turned into track IDs before the users are
                    ' registered.
                    Me.updateLinkTrackID(userList, trackList)
                End If

                'ユーザー認証情報の書込み
                If Me.RegistUserAuthSettingForBulkCopy(userList, bolIsUserAuth) = False Then
                    ' SET_USERAUTH is recorded, but the user-data step below is still attempted.
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    bolResult = False
                End If


                'ユーザ認証情報の書込み
                'デバイス認証を使用しており、且つ書込み元と書込み先の
                '認証デバイスが同じ場合に限り実行する。
                If Me.isHasAuthDevice(destinationDevice) AndAlso
                  Me.isSameAuthDevice(destinationDevice, m_SourceDevice) AndAlso
                  Me.SetUserAuthData(userList) = False Then
                    ' SetUserAuthData runs only when the target has a device-auth method other
                    ' than empty or "None", and that method equals the source's. The source's
                    ' value is read from m_SourceDevice.
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    bolResult = False
                End If

            End If

            ' Returns False when any step failed, even though the later steps still ran.
            Return bolResult

        End Function

        ''' <summary>
        ''' Returns False for Nothing, for an empty or all-blank method (for example "  " trims to
        ''' ""), and for "None". Any other value counts as having a device.
        ''' </summary>
        Private Function isHasAuthDevice(_device As Modest.CDevice) As Boolean
            Dim authMethod As String = _device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If authMethod Is Nothing Then
                Return False
            End If

            If "".Equals(authMethod.Trim()) Then
                Return False
            End If

            If authMethod.Equals("None") Then
                Return False
            End If

            Return True
        End Function

        Private Function isSameAuthDevice(_device1 As Modest.CDevice, _device2 As Modest.CDevice) As Boolean
            Dim authMethodDevice1 As String = _device1.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Dim authMethodDevice2 As String = _device2.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If authMethodDevice1 Is Nothing AndAlso authMethodDevice2 Is Nothing Then
                ' Two Nothing values count as the same method.
                Return True
            End If

            ' Otherwise the two methods are compared with String.Equals, which is an ordinal,
            ' case-sensitive comparison.
            Return authMethodDevice1.Equals(authMethodDevice2)
        End Function

        ''' <summary>
        ''' 部門設定名から部門IDを取得し、ユーザー情報内の部門名(フィールドではAlias)を
        ''' 部門IDをに置き換える。設定上対応する部門が見つからない場合は部門名を空文字にする。
        ''' </summary>
        ''' <param name="userList">userList</param>
        ''' <param name="trackList">trackList</param>
        Private Sub updateLinkTrackID(ByVal userList As Modest.Device.UserAuth.CUserInfoCollection, ByVal trackList As Modest.Device.UserAuth.CTrackInfoCollection)
            ' Either list being Nothing leaves every user unchanged.
            If userList Is Nothing Then
                Return
            End If

            If trackList Is Nothing Then
                Return
            End If

            ' Users are processed one by one, and each is matched against trackList by name.
            For intcount As Integer = 0 To userList.Count - 1
                Dim foundTrack As Modest.Device.UserAuth.CTrackInfo
                Dim user As Modest.Device.UserAuth.CUserInfo
                user = userList.Item(intcount)
                ' Users whose TrackName is Nothing or empty keep their TrackID as it is.
                If user.AuthUserSetting.TrackName IsNot Nothing AndAlso
                        Not "".Equals(user.AuthUserSetting.TrackName) Then
                    ' Looks up the track by name. For example, a user whose TrackName is "Sales"
                    ' gets the TrackID of the entry named "Sales".
                    foundTrack = trackList.ItemByTrackName(user.AuthUserSetting.TrackName)

                    If foundTrack Is Nothing Then
                        ' 部門が見つからない場合は追加する必要はないためリセットする
                        user.AuthUserSetting.TrackName = ""
                        user.AuthUserSetting.TrackID = ""
                    Else
                        ' 部門が見つかった場合は、登録する部門IDを対応する見つかった部門IDに設定する
                        user.AuthUserSetting.TrackID = foundTrack.TrackSetting.TrackID
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Copies the three collections, then deletes program keys, groups and abbreviations on the
        ''' device in that order. Dependents go first, because program keys refer to groups and
        ''' abbreviations, and groups refer to abbreviations. It then registers them back in the
        ''' reverse order. A failure returns False with its own LastError, and deletions already
        ''' done stay done.
        ''' </summary>
        Protected Function WriteAddressDataBulkCopy(ByVal _Device As Modest.CDevice) As Boolean

            Dim copyAbbrCollection As CAbbrCollection
            Dim copyGroupAbbrCollection As CGroupAbbrCollection
            Dim copyProgramKeyCollection As CProgramKeyCollection

            'コピー元宛先情報取得
            copyAbbrCollection = _Device.DeviceData.Address.AbbrCollection.Copy()
            copyGroupAbbrCollection = _Device.DeviceData.Address.GroupAbbrCollection.Copy()
            ' The copies are taken before the device deletions.
            copyProgramKeyCollection = _Device.DeviceData.Address.ProgramKeyCollection.Copy()


            'プログラムキー削除
            If Me.DeleteProgramKeyAll = False Then
                ' Program keys are deleted first, because they can refer to groups and
                ' abbreviations.
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            'グループ削除
            If Me.DeleteGroupAbbrAll = False Then
                ' Groups are deleted before abbreviations, because groups list abbreviation
                ' numbers.
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            '宛先削除
            If Me.DeleteAbbrAll = False Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            '登録済み宛先格納オブジェクトの生成
            Dim registedAbbrCollection As New CAbbrCollection

            '登録済みグループ格納オブジェクトの生成
            Dim registeredGroupAbbrCollection As New CGroupAbbrCollection

            '宛先情報書き込み
            If Me.RegistAbbrForBulkCopy(copyAbbrCollection, registedAbbrCollection) = False Then
                ' Abbreviations are registered first, so the groups and program keys registered
                ' after them can refer to existing numbers.
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            'アドレス帳グループ情報書き込み
            If Me.RegistGroupAbbrForBulkCopy(copyGroupAbbrCollection, registeredGroupAbbrCollection) = False Then
                ' Groups are registered once their member abbreviations exist.
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If

            'ProgramKey情報書き込み
            Dim registedProgramKeyCollection As New CProgramKeyCollection
            ' Program keys are registered last, after every abbreviation and group they may point
            ' at.
            If Me.RegistProgramKeyForBulkCopy(copyProgramKeyCollection, registedProgramKeyCollection) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            ' Returns True only when all three deletions and all three registrations succeeded.
            Return True

        End Function


#Region "IExecutableTask 実装"

        '/// <summary>
        '/// IExecutableTask.DeviceManagementInfo
        '/// </summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                ' Execute passes this value on to ExecuteBulkCopyWrite.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        '/// <summary>
        '/// IExecutableTask.ErrorCode
        '/// </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
        ''' <summary>
        ''' m_ErrorCode is only stored and returned through this property.
        ''' </summary>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        '/// <summary>
        '/// IExecutableTask.ExecuteResult
        '/// </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                ' Reflects the last run of ExecuteBulkCopyWrite and is False before the first run.
                Return m_ExecuteResult
            End Get
        End Property

        ''/// <summary>
        ''/// IExecutableTask.LogFileName
        ''/// </summary>
        Private m_LogFileName As String
        ''' <summary>
        ''' Changing this after construction does not affect the logger that was already created.
        ''' </summary>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property


        '/// <summary>
        '/// IExecutableTask.NextProgress
        '/// </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress

        '/// <summary>
        '/// IExecutableTask.Parent
        '/// </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                ' This task has no parent form, so the getter always returns Nothing and the
                ' setter ignores its value.
                Return Nothing
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                Return
            End Set
        End Property

        '/// <summary>
        '/// IExecutableTask.PauseProgress
        '/// </summary>
        Public Event PauseProgress(ByVal PauseState As Boolean) Implements IExecutableTask.PauseProgress

        '/// <summary>
        '/// IExecutableTask.TaskEnd
        '/// </summary>
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        '/// <summary>
        '/// IExecutableTask.Device
        '/// </summary>
        Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IExecutableTask.Device
            Get

                ' Converts the source device to the v2 type, then converts its DeviceDataB02
                ' separately and attaches it to the result.
                Dim ret As DRADEVIO.bt.psa.v2.DataObject.CDevice = V31toV20.CConvertDevice.DeviceToV20(m_SourceDevice)
                ret.DeviceDataB02 = V31toV20.CConvertDevice.DataDataToV20(m_SourceDevice.DeviceDataB02)
                Return ret

            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)
                ' The v2 device and its DeviceDataB02 are converted separately into the V31 source
                ' device. This is one way to supply the source before Execute runs.
                m_SourceDevice = V20toV31.CConvertDevice.DeviceToV31(Value)
                m_SourceDevice.DeviceDataB02 = V20toV31.CConvertDevice.DataDataToV31(Value.DeviceDataB02)
            End Set
        End Property
        ''' <summary>
        ''' GetDevice searches this array, so it must be set before Execute runs. A For Each over
        ''' Nothing throws.
        ''' </summary>
        Private m_DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice
        Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                Return m_DeviceDataList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
                m_DeviceDataList = Value
            End Set
        End Property

#End Region

#Region "中間処理"


        ''' <summary>処理するdeviceのセットアップ</summary>
        Private Sub setSourceDevice()
            ' The key is built from a new CDevice. According to the comment below, Key needs
            ' IpAddress and HostName.
            Dim td As New Modest.CDevice

            'Key()の時点で、IpAddress,HostNameが必須パラメータになっている
            '対象デバイスがデータリストの中にない場合
            If GetDevice(td.Key()) Is Nothing Then
                ' When the lookup finds nothing, m_SourceDevice is left unchanged.
                Return
            End If

            ' Replaces the source with the list entry whose key matches the current source's key.
            ' DirectCast throws if that entry is not a V31 CDevice.
            m_SourceDevice = DirectCast(GetDevice(m_SourceDevice.Key()), Modest.CDevice)
        End Sub

        ''' <summary>
        ''' Scans the list from the start and returns the first entry whose Key() equals key.
        ''' Nothing entries are skipped, and Nothing is returned when there is no match.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements IExecutableTask.GetDevice
            For Each sdkDevice As DRADEVIO.bt.psa.v2.DataObject.IDevice In m_DeviceDataList
                ' Key comparison uses String.Equals, so it is ordinal and case-sensitive.
                If sdkDevice IsNot Nothing AndAlso sdkDevice.Key().Equals(key) Then
                    Return sdkDevice
                End If
            Next
            ' Returned when no entry matches, and also when the list is empty.
            Return Nothing

        End Function
#End Region

    End Class

End Namespace
