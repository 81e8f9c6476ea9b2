' Copies the authentication data and the address book of one multifunction device onto another
' over the SDK session inherited from CSdkSequence. Execute picks the source device out of the
' list set through DeviceDataList, then ExecuteBulkCopyWrite runs the session in order: connect,
' log in, read capabilities, lock, write authentication, and write addresses and scan lists.
' Before each write, convertAuthData and convertAddressData rebuild the target's DeviceData from
' the source's DeviceDataB02 data. Entries the target cannot register are filtered out. Whatever
' the outcome, once the Try is entered the Finally unlocks, logs out, disconnects, closes the log
' and raises TaskEnd.
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ExecutableTask

Namespace ExecutableTask
    Public Class CBulkCopyWriteTask
        Inherits CSdkSequence
        Implements Plugin.InterfaceDefine.IExecutableTask

#Region "メンバ変数"
        ''' <summary>
        ''' Stays False until every copy step has passed. The Finally reads it together with
        ''' LastError to pick the error path and the footer, and callers read it through
        ''' ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Source of the copy, stored in the V23 model. It is filled by the Device setter and may
        ''' be replaced by setSourceDevice.
        ''' </summary>
        Private m_SourceDevice As DataObjectV23.CDevice
        ''' <summary>
        ''' 進捗通知イベント
        ''' </summary>
        ''' <param name="percentage">完了度(%)</param>
        ''' <remarks></remarks>
        Public Event OnProgress(ByVal percentage As Integer)
        Private m_ErrorCode As Plugin.InterfaceDefine.IExecutableTask.EErrorCode
        Private m_LogFileName As String
        ''' <summary>
        ''' Progress goes through NextProgress with the values 20, 40, 80 and 100.
        ''' PauseProgress(False) and TaskEnd are raised only from the outer Finally.
        ''' </summary>
        Public Event NextProgress(ByVal Value As Double) Implements Plugin.InterfaceDefine.IExecutableTask.NextProgress
        Public Event PauseProgress(ByVal Value As Boolean) Implements Plugin.InterfaceDefine.IExecutableTask.PauseProgress
        Public Event TaskEnd() Implements Plugin.InterfaceDefine.IExecutableTask.TaskEnd
        ''' <summary>
        ''' Items are looked up by Key in GetDevice. It must be assigned before Execute, because For
        ''' Each over a Nothing array throws.
        ''' </summary>
        Private m_DeviceDataList() As DataObject.IDevice
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_LogFolder">ログフォルダ</param>
        ''' <param name="_DataFolder">データフォルダ</param>
        ''' <param name="_CryptoKey">暗号キー</param>
        ''' <remarks></remarks>
        Sub New(ByVal _LogFolder As String _
                               , ByVal logFileName As String _
                               , ByVal _DataFolder As String _
                               , ByVal _CryptoKey As String)
            ' The base constructor may have opened a logger already. It is closed and replaced so
            ' that log output goes to the caller's file name in the base class's log folder.
            MyBase.New(_LogFolder, _DataFolder)
            If Not myLogger Is Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If
            m_LogFileName = logFileName
            myLogger = New CFileLogger(Me.m_LogFolder, m_LogFileName)
        End Sub

        ''' <summary>
        ''' 上書きコピータスク処理実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements Plugin.InterfaceDefine.IExecutableTask.Execute
            ' setSourceDevice runs first so that m_SourceDevice is final before the conversion
            ' steps read it. m_DeviceManagementInfo must already be set through
            ' DeviceManagementInfo.
            setSourceDevice()
            ExecuteBulkCopyWrite(m_DeviceManagementInfo)
        End Sub

        ''' <summary>
        ''' データコピー処理
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">処理対象機器管理情報</param>
        ''' <remarks></remarks>
        Public Sub ExecuteBulkCopyWrite(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)

            ' A fresh target model is built from the SysObjectId alone. The before and after
            ' snapshots are copies taken from that empty model, before any device communication.
            Me.m_targetDevice = New DataObjectV23.CDevice
            m_targetDevice.SysObjectId = _DeviceManagementInfo.SysObjectId '機種情報を登録
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            ' Resets the error state so that a reused instance does not carry an earlier run's
            ' error into the Finally checks.
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            '機器管理情報をメンバ変数に設定
            m_DeviceManagementInfo = _DeviceManagementInfo
            ' Starts pessimistic. Every early exit leaves ERROR, and only the end of the Try block
            ' sets SUCCESS.
            m_DeviceManagementInfo.ResultStatus = Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.ERROR

            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.BulkCopy"))

            RaiseEvent NextProgress(20)

            '-------------------------------------------------------------------
            '接続
            '-------------------------------------------------------------------
            If Not Connect(_DeviceManagementInfo) Then
                ' A connect failure returns before the Try block, so no unlock, logout or
                ' disconnect runs for it and TaskEnd is not raised.
                LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                m_ExecuteResult = False
                Exit Sub '失敗（戻り）
            End If

            '-------------------------------------------------------------------
            'ログイン
            '-------------------------------------------------------------------
            Try
            ' Any Exit Sub from here on still passes through the Finally, because Exit Sub leaving
            ' a Try block always runs its Finally.
            If Not Login(_DeviceManagementInfo) Then
                LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                m_ExecuteResult = False
                Exit Sub '失敗（戻り）
            End If

            '機器動作待ち時間
            If AFTER_LOGIN_WAIT <> 0 Then
                ' The pause is skipped entirely when AFTER_LOGIN_WAIT is zero. The same wait
                ' separates unlock, logout and disconnect in the Finally.
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            '-------------------------------------------------------------------
            '□機能一覧取得（最初の通信は必ず機能一覧の取得）
            '-------------------------------------------------------------------
            If Not GetSupportFunction() Then
                LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_ExecuteResult = False
                Exit Sub '失敗（戻り）
            End If

            ' Everything from the login on sits inside this Try, so the Finally always
            ' unlocks, logs out, disconnects, writes the log footer and raises TaskEnd, whether
            ' the steps below end by Exit Sub, by exception or normally.
                '-------------------------------------------------------------------
                'デバイスロック
                '-------------------------------------------------------------------
                If Not EnterDeviceLock() Then
                    ' No LastError is set here, so only m_ExecuteResult False drives the error
                    ' footer and the GetLastOpenApiError call.
                    m_ExecuteResult = False
                    Exit Sub '失敗（リターン）
                End If

                '-------------------------------------------------------------------
                '機能一覧取得
                '-------------------------------------------------------------------
                If Not GetSupportFunction() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_ExecuteResult = False
                    Exit Sub '失敗（戻り）
                End If

                If Not GetNetworkFaxSetting() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_ExecuteResult = False
                    Exit Sub '失敗（戻り）
                End If

                '-------------------------------------------------------------------
                '□オプション情報取得
                '-------------------------------------------------------------------
                If Not GetLoadingOption() Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    m_ExecuteResult = False
                    Exit Sub '失敗（戻り）
                End If

                ' From here each copy section runs only when the device management info reports
                ' that function as loaded. If neither section runs, the task ends in SUCCESS
                ' without writing anything.
                RaiseEvent NextProgress(40)

                '-------------------------------------------------------------------
                'データコピー実行
                '-------------------------------------------------------------------
                If _DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                    '認証一覧取得(書込先)
                    convertAuthData(m_SourceDevice, m_targetDevice)

                    '認証項目取得.
                    If Not GetAuthPermanentSetting() Then
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If
                    ' After the target's authentication settings are read, the copy stops with
                    ' CONFLICT_AUTHDATA whenever the target has a simple authentication mode other
                    ' than None. Nothing has been written to the device at that point.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV23.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                        LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If

                    '認証一覧書込.
                    If Not WriteAuthDataBulkCopy(m_targetDevice) Then
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If
                    RaiseEvent OnProgress(30)
                    ' Reads the authentication data back after writing, and a failed read also
                    ' counts as a conflict.
                    If Not GetAuthData() Then
                        LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If
                End If

                RaiseEvent NextProgress(80)

                If _DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.AddressBook) Then
                    'スキャン設定取得
                    If Not GetScanSetting() Then
                        LastError = CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If
                    '宛先一覧取得(書込先)
                    convertAddressData(m_SourceDevice, m_targetDevice)

                    '宛先一覧書込.
                    If Not WriteAddressDataBulkCopy(m_targetDevice) Then
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If
                    'スキャン設定書き込み
                    If Not WriteScanSetting() Then
                        LastError = CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If
                    RaiseEvent NextProgress(80)
                    ' Reads the address data back after all address writes, and maps a failure to
                    ' GETABBR.
                    If Not GetAddressData() Then
                        LastError = CSdkSequence.ESDKLIBERROR.GETABBR
                        m_ExecuteResult = False
                        Exit Sub '失敗（戻り）
                    End If
                End If
                ' Reached only when every enabled section passed. This is the only place that sets
                ' SUCCESS.
                m_DeviceManagementInfo.ResultStatus = Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.SUCCESS
                m_ExecuteResult = True
            Catch ex1 As Exception
                ' LastError is not changed here. Exit Sub inside Catch still runs the Finally,
                ' which reports the error through m_ExecuteResult.
                m_ExecuteResult = False
                m_DeviceManagementInfo.ResultStatus = Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.ERROR
                Exit Sub '中断
            Finally
                Try
                    ' The last SDK error is fetched only on failure, before the session is torn
                    ' down.
                    If LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR OrElse Not m_ExecuteResult Then
                        GetLastOpenApiError()
                    End If
                    ' Teardown order is unlock, logout, then disconnect. Each step is reached only
                    ' if the one before it did not throw, because a throw jumps to the swallowing
                    ' Catch.
                    RaiseEvent NextProgress(100)
                    '-------------------------------------------------------------------
                    'デバイスアンロック
                    '-------------------------------------------------------------------
                    ExitDeviceLock()

                    '機器動作待ち時間
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '-------------------------------------------------------------------
                    '□ログアウト
                    '-------------------------------------------------------------------
                    Logout()

                    '機器動作待ち時間
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '-------------------------------------------------------------------
                    '□切断
                    '-------------------------------------------------------------------
                    DisConnect()

                    ' The footer also reports an error when m_ExecuteResult is False.
                    If Me.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR AndAlso m_ExecuteResult Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' Closing the logger gets its own Try, so a close failure cannot skip the
                    ' m_sdk release below.
                    Try
                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex2 As Exception
                        '握り潰し
                    End Try

                    ' Drops the SDK reference, so any further SDK call through this instance would
                    ' need a new session.
                    Me.m_sdk = Nothing
                Catch ex3 As Exception
                    'なにも実施しない。
                Finally
                    Try
                        ' Any exception from the pause event or the 500 ms sleep is swallowed.
                        ' This guarantees TaskEnd is raised afterwards.
                        RaiseEvent PauseProgress(False)
                        Thread.Sleep(500)
                    Catch ex4 As Exception

                    End Try
                    ' TaskEnd is raised exactly once for every run that entered the Try, including
                    ' failed, aborted and exception paths. It is not raised for a connect failure.
                    RaiseEvent TaskEnd()
                End Try
            End Try

        End Sub
        ''' <summary>
        ''' 認証設定ダイアログから呼ばれる
        ''' </summary>
        ''' <param name="sourceDevice">コピー元の認証項目の機器一覧</param>
        ''' <param name="destinationDevice">認証項目の全情報</param>
        ''' <remarks></remarks>
        Private Sub convertAuthData(ByVal sourceDevice As DataObjectV23.CDevice, ByVal destinationDevice As DataObjectV23.CDevice)

            ' The whole AuthSetting is replaced by a copy of the source's DeviceDataB02 settings,
            ' so the target's own DeviceData settings are discarded.
            destinationDevice.DeviceData.Authentication.AuthSetting = sourceDevice.DeviceDataB02.Authentication.AuthSetting.Copy

            'コピー元の認証項目の機器一覧の件数とコピー先の認証項目の全情報の件数は同じであるため、コピー元をベースに処理を行っている。
            destinationDevice.DeviceData.Authentication.UserCollection.Clear()
            ' The destination list is rebuilt from scratch. For example, 3 source users give
            ' exactly 3 destination users, each marked Appended with an empty AuthNo, so none
            ' keeps the number it had on the source.
            For indexCount As Integer = 0 To sourceDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                Dim sourceItem As DataObjectV23.Device.UserAuth.CUserInfo = sourceDevice.DeviceDataB02.Authentication.UserCollection.Item(indexCount).Copy
                '全情報にコピー元のユーザー情報を追加
                sourceItem.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                sourceItem.AuthUserSetting.AuthNo = ""
                destinationDevice.DeviceData.Authentication.UserCollection.Add(sourceItem)
            Next

            destinationDevice.DeviceData.Authentication.TrackCollection.Clear()
            For indexCount As Integer = 0 To sourceDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                Dim sourceTrackItem As DataObjectV23.Device.UserAuth.CTrackInfo = sourceDevice.DeviceDataB02.Authentication.TrackCollection.Item(indexCount).Copy
                '全情報にコピー元のトラック情報を追加
                sourceTrackItem.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                ' Track IDs are blanked the same way. updateLinkTrackID later pairs users with
                ' tracks by TrackName and copies whatever TrackID the track then holds.
                sourceTrackItem.TrackSetting.TrackID = ""
                destinationDevice.DeviceData.Authentication.TrackCollection.Add(sourceTrackItem)
            Next
        End Sub

        '*******************************************************************************
        'データ全件とり.
        'データコピー（宛先）ダイアログから呼ばれる
        '*******************************************************************************
        Private Sub convertAddressData(ByVal sourceDevice As DataObjectV23.CDevice, ByVal destinationDevice As DataObjectV23.CDevice)

            '送信種別に「ファクス」がユニット有りにも関わらず、登録できないMFP機種向けの対応
            Dim nosupportFaxData As Boolean = Not supportFax(destinationDevice)

            '送信種別に「ＩＦカード送信」がユニット有りにも関わらず、登録できないMFP機種向けの対応
            Dim nosupportIFaxData As Boolean = Not supportIFax(destinationDevice)

            '送信種別に「ファクス（SIP）」がユニット有りにも関わらず、登録できないMFP機種向けの対応
            Dim noSupportIpAddressFaxData As Boolean
            ' Every support flag is computed from the destination device's DeviceDataB02, not from
            ' the source, so filtering follows what the write target can accept.
            Dim nosupportSipFaxData As Boolean = Not supportSipFax(destinationDevice)

            noSupportIpAddressFaxData = Not supportIpAddressFax(destinationDevice)

            ' Holds the AbbrNo of each individual entry that was left out. Later group pruning and
            ' program key filtering use it to drop references to those entries.
            Dim abbrNoList As New ArrayList

            '該当のグループ情報
            Dim noSupportGroupAbbrList As New ArrayList


            '機器情報を書き込む
            '機器情報がセットされていない場合

            '全情報を更新するので、クリア
            destinationDevice.DeviceData.Address.AbbrCollection.Clear()
            ' All three address collections are cleared together, so the destination ends up
            ' holding only entries that pass the filters below.
            destinationDevice.DeviceData.Address.GroupAbbrCollection.Clear()
            destinationDevice.DeviceData.Address.ProgramKeyCollection.Clear()

            '宛先（個別）を設定
            For i As Integer = 0 To sourceDevice.DeviceDataB02.Address.AbbrCollection.Count - 1

                Dim sourceItem As DataObjectV23.Device.Address.CAbbr = sourceDevice.DeviceDataB02.Address.AbbrCollection.Item(i).Copy

                ' Entries whose IsEntry is False are skipped without being recorded in abbrNoList,
                ' so groups and keys that point to them are not pruned by that list.
                Dim isEntry As Boolean = sourceItem.IsEntry

                If isEntry Then

                    ' The checks run in order and the first match wins. A rejected entry's number
                    ' goes to abbrNoList, and every other entry is added to the destination as
                    ' Appended.
                    If nosupportFaxData AndAlso sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.Fax Then
                        'ユニットなしMFP(宛先登録不可能)の場合は、対象のアドレス帳NO.を記録する(PPC/生体機器 含む)
                        abbrNoList.Add(sourceItem.AbbrNo)
                    ElseIf sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.Ifax Then
                        abbrNoList.Add(sourceItem.AbbrNo)
                    ElseIf nosupportSipFaxData AndAlso sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.SIPFax Then
                        abbrNoList.Add(sourceItem.AbbrNo)
                    ElseIf noSupportIpAddressFaxData AndAlso sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.IPAddressFax Then
                        abbrNoList.Add(sourceItem.AbbrNo)
                    ElseIf nosupportIFaxData AndAlso sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.IFax Then
                        abbrNoList.Add(sourceItem.AbbrNo)
                    Else
                        '全情報に追加
                        sourceItem.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                        destinationDevice.DeviceData.Address.AbbrCollection.Add(sourceItem)
                    End If

                End If

            Next

            '宛先（グループ）を設定
            For i As Integer = 0 To sourceDevice.DeviceDataB02.Address.GroupAbbrCollection.Count - 1

                Dim sourceItem As DataObjectV23.Device.Address.CGroupAbbr = sourceDevice.DeviceDataB02.Address.GroupAbbrCollection(i).Copy

                Dim isEntry As Boolean = sourceItem.IsEntry

                If isEntry Then
                    ' When the target lacks fax, a fax-type group is recorded as unsupported and
                    ' skipped before its members are examined.
                    If nosupportFaxData Then
                        'ユニットなしMFP(宛先登録不可能)の場合は、対象のアドレス帳NO.を記録する(PPC/生体機器 含む)
                        If sourceItem.WhatIsMySendGroup = DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Fax Then
                            noSupportGroupAbbrList.Add(sourceItem.GroupAbbrNo)
                            Continue For
                        End If
                    End If

                    ' Member pruning runs only when at least one of the four support flags says
                    ' unsupported. The AbbrNo values are converted to strings because the group
                    ' member list is keyed by string.
                    If nosupportFaxData OrElse nosupportIFaxData OrElse nosupportSipFaxData OrElse noSupportIpAddressFaxData Then

                        '----------------------------------------
                        'グループ個別宛先番号ループ
                        '----------------------------------------
                        For index As Integer = 0 To abbrNoList.Count - 1

                            ' Example: the members are {"1","2"} and entry 2 was rejected, so the
                            ' members become {"1"}. If entry 1 was rejected too, the list is empty
                            ' and the check below drops the group.
                            If sourceItem.AbbrNoList.Contains(Convert.ToString(abbrNoList.Item(index))) Then
                                sourceItem.AbbrNoList.Remove(Convert.ToString(abbrNoList.Item(index)))
                            End If

                        Next

                    End If

                    ' A group left with no members is recorded in noSupportGroupAbbrList, so
                    ' program keys that send to it are dropped as well.
                    If sourceItem.AbbrNoList.Count = 0 Then
                        '登録する宛先グループメンバーがいない場合、グループ宛先は登録しない
                        noSupportGroupAbbrList.Add(sourceItem.GroupAbbrNo)
                        Continue For
                    End If


                    '全情報に追加
                    sourceItem.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    destinationDevice.DeviceData.Address.GroupAbbrCollection.Add(sourceItem)
                End If

            Next

            '設定できないMFPへの設定ファイルコンバート時に「スキャン」の省略名が設定される事象の回避
            Dim otherMFP As Boolean = Not IsSameOptionMfp(sourceDevice, destinationDevice)

            ' A program key is kept only if it is an entry and passes every check below. Any
            ' single failing check clears regist, and the checks do not stop early.
            For i As Integer = 0 To sourceDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1

                Dim sourceItem As DataObjectV23.Device.Address.CProgramKey = sourceDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(i).Copy

                Dim isEntry As Boolean = sourceItem.IsEntry

                Dim regist As Boolean

                If isEntry Then
                    regist = True

                    If nosupportFaxData AndAlso sourceItem.WhatIsMySendGroup = DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Fax Then
                        regist = False
                    End If

                    ' Keys that send to a rejected individual entry or to a dropped group are
                    ' excluded, so no key points to a missing destination.
                    If sourceItem.WhatIsMySendMode = DataObjectV23.Device.Common.CEnumDefine.SendModeType.Abbr AndAlso abbrNoList.Contains(sourceItem.SendConfiguration.AddressInfo.AbbrNo) Then
                        regist = False
                    End If
                    If sourceItem.WhatIsMySendMode = DataObjectV23.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso noSupportGroupAbbrList.Contains(sourceItem.SendConfiguration.AddressInfo.GroupAbbrNo) Then
                        regist = False
                    End If

                    'ファクス以外
                    If sourceItem.WhatIsMySendMode = DataObjectV23.Device.Common.CEnumDefine.SendModeType.Fax Then
                        ' Fax-mode keys are excluded whatever the target supports.
                        regist = False
                    End If

                    '非対応FAXの場合
                    If nosupportSipFaxData AndAlso sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.SIPFax Then
                        regist = False
                    End If

                    If noSupportIpAddressFaxData AndAlso sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.IPAddressFax Then
                        regist = False
                    End If

                    If nosupportIFaxData AndAlso sourceItem.WhatIsMySendMode() = DataObjectV23.Device.Common.CEnumDefine.SendModeType.IFax Then
                        regist = False
                    End If

                Else
                    regist = False
                End If
                If regist Then
                    '全情報に追加
                    sourceItem.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended

                    '高度なオプション方式に対応したコンバート
                    If otherMFP Then
                        ' When the two devices differ in model, supported functions or HDD
                        ' presence, both advanced option flags on every kept key are set to the
                        ' string "False".
                        sourceItem.EnableCommunicationSetting = Boolean.FalseString
                        sourceItem.EnableScanSetting = Boolean.FalseString
                    End If
                    destinationDevice.DeviceData.Address.ProgramKeyCollection.Add(sourceItem)
                End If

            Next

            '高度なオプション方式に対応したコンバート用
            destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan = destinationDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
            ' The base is the target's own scan block, read earlier by GetScanSetting. Only the
            ' content, prefix, subject and suffix lists are taken from the source, and each is
            ' copied.
            With destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                .ContentSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Copy
                .PrefixSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Copy
                .SubjectSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Copy
                .SuffixSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Copy
            End With
        End Sub
        ''' <summary>
        ''' 対象MFP設定とコピー先MFP設定が同じオプション設定であるか
        ''' </summary>
        ''' <param name="device1"></param>
        ''' <param name="device2"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsSameOptionMfp(ByVal device1 As DataObjectV23.CDevice, ByVal device2 As DataObjectV23.CDevice) As Boolean

            'SysIDチェック
            If Not device1.SysObjectId.Equals(device2.SysObjectId) Then
                ' The three checks run in order, and the first difference returns False.
                ' SupportFunction equality depends on that type's Equals.
                Return False
            End If

            '機能一覧チェック
            If Not device1.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Equals(device2.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                Return False
            End If

            'HDD搭載チェック
            If Not device1.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(device2.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                Return False
            End If

            Return True
        End Function


        '*******************************************************************************
        'ファクス機能がサポートしているか
        '*******************************************************************************
        Private Function supportFax(ByVal device As DataObjectV23.CDevice) As Boolean
            ' Reads the destination's function list, so the answer reflects the device the SDK
            ' reported, not the source settings.
            Dim functionSupport As Boolean = device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax
            Return functionSupport
        End Function

        '*******************************************************************************
        'ＩＦカード機能がサポートしているか
        '*******************************************************************************
        Private Function supportIFax(ByVal device As DataObjectV23.CDevice) As Boolean
            Dim functionSupport As Boolean = device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
            Return functionSupport
        End Function

        '*******************************************************************************
        'ファクス（SIP）機能がサポートしているか
        '*******************************************************************************
        Private Function supportSipFax(ByVal device As DataObjectV23.CDevice) As Boolean
            Dim unitFaxExists As Boolean = supportFax(device)
            ' SIP fax counts as supported only when all three hold: fax is supported, a SIP
            ' adapter is supported, and the network fax type is exactly "SipFax". For example,
            ' "SipFax" with no adapter gives False.
            Dim sipAdapterExists As Boolean = device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter

            Dim isOptionFax As Boolean = False
            If device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                'オプションファクス(オプションファクス無し)判定
                isOptionFax = True
            End If
            '対象機が処理対象機器かチェックし、
            '対象機が該当機器場合、ファクス機能がある場合のみ処理対象とする
            If unitFaxExists AndAlso sipAdapterExists AndAlso isOptionFax Then
                Return True
            End If
            Return False
        End Function

        '*******************************************************************************
        'ファクス（IPアドレス）機能がサポートしているか
        '*******************************************************************************
        Private Function supportIpAddressFax(ByVal device As DataObjectV23.CDevice) As Boolean
            Dim unitFaxExists As Boolean = supportFax(device)

            Dim isIpAddressFax As Boolean = False
            ' IP address fax needs fax support plus a network fax type of exactly "IPAddressFax".
            ' Any other value, "SipFax" included, gives False.
            If device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                isIpAddressFax = True
            End If
            '対象機が処理対象機器かチェックし、
            '対象機が該当機器場合、ファクス機能がある場合のみ処理対象とする
            If unitFaxExists AndAlso (isIpAddressFax) Then
                Return True
            End If
            Return False
        End Function
        '*******************************************************************************
        '認証一覧書込.
        '*******************************************************************************
        Protected Function WriteAuthDataBulkCopy(ByVal destinationDevice As DataObjectV23.CDevice) As Boolean

            '書き込む設定を反映

            '********************************************************************
            'ユーザー認証 ＋ 部門管理 = 書き込み用変数にコピー.
            '********************************************************************
            Dim userList As DataObjectV23.Device.UserAuth.CUserInfoCollection = destinationDevice.DeviceData.Authentication.UserCollection.Copy
            ' The lists are copied before any write, so updateLinkTrackID changes only the copies
            ' and not the DeviceData model.
            Dim trackList As DataObjectV23.Device.UserAuth.CTrackInfoCollection = destinationDevice.DeviceData.Authentication.TrackCollection.Copy

            '********************************************************************
            '公開ユーザー既存登録(書込に使うので特殊処理).
            '********************************************************************
            Dim publicUser As New DataObjectV23.Device.UserAuth.CUserInfo
            ' The public user's settings come from PublicUserSetting, which
            ' SetAuthPermanentSetting below has just written as part of AuthSetting.
            publicUser.AuthUserSetting = destinationDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting

            '********************************************************************
            '認証設定.
            '********************************************************************
            If Not SetAuthPermanentSetting(destinationDevice) Then
                ' Only this step returns at once. The steps after it keep going on failure, clear
                ' prev and overwrite LastError, so the last failing step decides the code. For
                ' example, if both the public user and the track writes fail, the code is
                ' SET_TRACK.
                LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            '********************************************************************
            '公開ユーザー設定.
            '********************************************************************
            Dim prev As Boolean = True
            ' Each later section runs only when its mode is enabled in the converted AuthSetting.
            ' With all of them off, the function returns True after the settings write.
            If isPublicOn(destinationDevice.DeviceData.Authentication.AuthSetting) Then
                If Not RegistPublicUserSetting(publicUser) Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                    prev = False
                End If
            End If

            '********************************************************************
            'トラック設定.
            '********************************************************************
            If isTrackManagementOn(destinationDevice.DeviceData.Authentication.AuthSetting) Then
                If Not RegistTrackSettingForBulkCopy(trackList) Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                    prev = False
                End If
            End If

            '********************************************************************
            'ユーザー設定.
            '********************************************************************
            Dim isUseAuth As Boolean = True
            ' With server authentication, the user registration call is told not to use local
            ' authentication.
            If destinationDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
                'サーバー認証
                isUseAuth = False
            End If
            ' Tracks are registered before users. When track management is on, the users are
            ' linked to tracks by name before they are registered.
            If isUserAuthOn(destinationDevice.DeviceData.Authentication.AuthSetting) Then
                'Entry
                If isTrackManagementOn(destinationDevice.DeviceData.Authentication.AuthSetting) Then
                    '部門管理ON
                    Me.updateLinkTrackID(userList, trackList)

                End If
                If Not RegistUserAuthSettingForBulkCopy(userList, isUseAuth) Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH
                    prev = False
                End If
            End If

            Return prev
        End Function
        ''' <summary>
        ''' ユーザー認証リスト中の部門情報をトラックリスト部門にIDから同期する
        ''' </summary>
        ''' <param name="userList"></param>
        ''' <param name="trackList"></param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal userList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal trackList As DataObjectV23.Device.UserAuth.CTrackInfoCollection)
            ' Returns without doing anything when either list is Nothing, so users keep whatever
            ' track fields they came with.
            If userList Is Nothing Then
                Return
            End If
            If trackList Is Nothing Then
                Return
            End If

            For userListIndex As Integer = 0 To userList.Count - 1
                Dim userItem As DataObjectV23.Device.UserAuth.CUserInfo = userList.Item(userListIndex)
                ' A user whose TrackName is Nothing or empty is left unchanged.
                If userItem.AuthUserSetting.TrackName Is Nothing OrElse "".Equals(userItem.AuthUserSetting.TrackName) Then
                    'ユーザーが部門に所属しない場合
                Else
                    Dim trackItem As DataObjectV23.Device.UserAuth.CTrackInfo = trackList.ItemByTrackName(userItem.AuthUserSetting.TrackName)
                    ' A name not found in the track list clears both the user's name and ID, so
                    ' the user is registered with no track. A match copies only that track's
                    ' TrackID.
                    If trackItem Is Nothing Then
                        '部門リストに、 ユーザー指定部門名が存在しない
                        userItem.AuthUserSetting.TrackName = ""
                        userItem.AuthUserSetting.TrackID = ""
                    Else

                        '部門IDを設定
                        userItem.AuthUserSetting.TrackID = trackItem.TrackSetting.TrackID
                    End If

                End If
            Next

        End Sub
        ''' <summary>
        ''' アドレス書き込み.
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function WriteAddressDataBulkCopy(ByVal _Device As DataObjectV23.CDevice) As Boolean

            ' The lists are copied first, then cleared from the device in the order program keys,
            ' groups, individual entries. Dependents go before what they reference, since keys
            ' name entries or groups and groups list entry numbers. Any delete failure stops the
            ' function with its own error code.
            Dim writeAbbrList As DataObjectV23.Device.Address.CAbbrCollection = _Device.DeviceData.Address.AbbrCollection.Copy
            Dim writeGroupAbbrList As DataObjectV23.Device.Address.CGroupAbbrCollection = _Device.DeviceData.Address.GroupAbbrCollection.Copy
            Dim writePgKeyList As DataObjectV23.Device.Address.CProgramKeyCollection = _Device.DeviceData.Address.ProgramKeyCollection.Copy

            '全削除
            If Not DeleteProgramKeyAll() Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Not DeleteGroupAbbrAll() Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If Not DeleteAbbrAll() Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            '登録されていないがグループにはいている.
            Dim abbrInfoList As New DataObjectV23.Device.Address.CAbbrCollection

            '****************************************************************************
            '個別宛先.
            '****************************************************************************
            If Not RegistAbbrForBulkCopy(writeAbbrList, abbrInfoList) Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            '****************************************************************************
            'グループ宛先.
            '****************************************************************************
            Dim groupAbbrListAddress As New DataObjectV23.Device.Address.CGroupAbbrCollection
            ' Registration runs in the reverse order: entries, then groups, then program keys, so
            ' each kind is written after the entries it refers to. The first failure returns False
            ' with that step's code.
            If Not RegistGroupAbbrForBulkCopy(writeGroupAbbrList, groupAbbrListAddress) Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If

            '****************************************************************************
            'プログラムワンタッチ.
            '****************************************************************************
            Dim noEntryProgramKey As New DataObjectV23.Device.Address.CProgramKeyCollection
            If Not RegistProgramKeyForBulkCopy(writePgKeyList, noEntryProgramKey) Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            ' Reached only when all three deletions and all three registrations succeeded.
            Return True
        End Function
#End Region


#Region "プロパティ"

        ''' <summary>
        ''' 機器管理情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements Plugin.InterfaceDefine.IExecutableTask.DeviceManagementInfo
            Get
                ' This is the same field that ExecuteBulkCopyWrite overwrites with its argument,
                ' so Execute passes the value set here.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ErrorCode() As Plugin.InterfaceDefine.IExecutableTask.EErrorCode Implements Plugin.InterfaceDefine.IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As Plugin.InterfaceDefine.IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' 書込機器情報に対する実行結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements Plugin.InterfaceDefine.IExecutableTask.ExecuteResult
            Get
                ' Read-only for callers, because only ExecuteBulkCopyWrite assigns the result.
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' ログファイル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogFileName() As String Implements Plugin.InterfaceDefine.IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        Public Property Parent As System.Windows.Forms.Form Implements Plugin.InterfaceDefine.IExecutableTask.Parent
            Get
                ' Always returns Nothing, and the setter discards its value, so this task keeps no
                ' owner form.
                Return Nothing
            End Get
            Set(value As System.Windows.Forms.Form)
                '何もしない
            End Set
        End Property
#Region " 他ソースと互換の為、宣言のみを追加 "
        Public Property Device() As DataObject.CDevice Implements Plugin.InterfaceDefine.IExecutableTask.Device
            Get
                ' Each read builds a new V20 object from m_SourceDevice, including a converted
                ' DeviceDataB02. Changes made to the returned object do not reach the source
                ' device.
                Dim ret As DataObject.CDevice = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(m_SourceDevice)
                ret.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(m_SourceDevice.DeviceDataB02)
                Return ret
            End Get
            Set(ByVal Value As DataObject.CDevice)
                ' Converts the caller's V20 device, and its DeviceDataB02 separately, into the V23
                ' model used as the copy source.
                m_SourceDevice = DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DeviceToV23(Value)
                m_SourceDevice.DeviceDataB02 = DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(Value.DeviceDataB02)
            End Set
        End Property

        Public Property DeviceDataList() As DataObject.IDevice() Implements Plugin.InterfaceDefine.IExecutableTask.DeviceDataList
            Get
                ' Returns the same array reference that was assigned, not a copy.
                Return m_DeviceDataList
            End Get
            Set(ByVal Value As DataObject.IDevice())
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' The existence check uses the Key of a newly built device, while the lookup uses
        ''' m_SourceDevice's own Key, so m_SourceDevice must already be set through Device. A found
        ''' item that is not a V23 CDevice makes the CType throw.
        ''' </summary>
        Private Sub setSourceDevice()
            Dim key As New DataObjectV23.CDevice
            If Not GetDevice(key.Key) Is Nothing Then
                m_SourceDevice = CType(CObj(GetDevice(m_SourceDevice.Key)), DataObjectV23.CDevice)
            End If
        End Sub

        ''' <summary>
        ''' Linear search over DeviceDataList. Nothing entries are skipped, the first item whose Key
        ''' equals the argument is returned, and Nothing comes back when no item matches.
        ''' </summary>
        Public Function GetDevice(key As String) As DataObject.IDevice Implements Plugin.InterfaceDefine.IExecutableTask.GetDevice
            Dim ret As DataObject.IDevice
            For Each ret In m_DeviceDataList
                If Not ret Is Nothing Then
                    If ret.Key.Equals(key) Then
                        Return ret
                    End If
                End If
            Next
            Return Nothing
        End Function
#End Region
#End Region
    End Class
End Namespace
