' Writes one set of edited detailed settings to a single device and keeps a refreshed copy of the
' data for the caller. Execute calls WriteDeviceInfo. That method connects, logs in, takes the
' device lock and checks audit-log space. It then writes admin data, authentication data and
' address data, reading each area back from the device. Its Finally block unlocks and logs out.
' When a list is longer than FileWriteCount, the authentication or address write is queued as a
' package and started in one go. DevRptCallBack then receives the device's reports and sets the
' shared flags and counters that the package methods poll. On success Execute copies the refreshed
' parts into the result device behind Device and saves a cache file.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Reflection

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV41.ComSequence
    ''' <summary>
    ''' 予約(個別設定)処理用クラス
    ''' </summary>
    ''' <remarks>処理シーケンス実行クラス</remarks>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Result device returned through Device. Execute first sets it to a copy of m_targetDevice
        ''' taken before any write. Only a successful write then overwrites its admin info, admin
        ''' setting, box data and DeviceData, and its authentication and address data when the
        ''' matching load option is on.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Encryption key from the constructor. In this class it is read only when Execute saves
        ''' the cache file after a successful write.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' WriteAuthData and WriteAuthDataByPackage set this from isModifiedOperationLevel at their
        ''' end. WriteAddressData reads it to accept a mismatched address-book, group or program-key
        ''' configuration. WriteDeviceInfo runs the authentication step before the address step, so
        ''' it stays False when that step is not reached.
        ''' </summary>
        Private IsModedOperation As Boolean = False
        ''' <summary>
        ''' Report receiver created at the start of each package write and set back to Nothing in
        ''' that method's Finally block. It exists only while a package write is running.
        ''' </summary>
        Private m_DevReqManager As OpenAPISDK.BaseLayer.DevRequest.DevReqManager
        ''' <summary>
        ''' DevRptCallBack sets this to True when the result report for the last file arrives. The
        ''' waiting loops in both package methods poll it every three seconds. Each package method
        ''' resets it to False before registering callbacks, so a flag left over from an earlier run
        ''' cannot end the wait at once.
        ''' </summary>
        Private m_ReceivedRptCallback As Boolean = False
        ''' <summary>
        ''' Callback timeout as written here. The package methods multiply it by 1000, giving 600000
        ''' for SetCallBackTimeout.
        ''' </summary>
        Private Const CALLBACK_TIMEOUT As Integer = 600
        ''' <summary>
        ''' Value returned by ExecuteResult; Execute sets it from the return value of
        ''' WriteDeviceInfo.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner form for the audit-log dialogs, disabled and re-enabled by progressSuspend and
        ''' progressResume. It is set through Parent, and those paths need it set before Execute
        ''' runs.
        ''' </summary>
        Private m_Parent As Form
        ''' <summary>
        ''' Combined outcome of a package write. Each package method sets it to True just before
        ''' WriteStartByPackage. DevRptCallBack ANDs each item result into it, so one failed item
        ''' report leaves it False for the rest of that package.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False
        ''' <summary>
        ''' Countdown of three-second polls without any status report. The waiting loops set it to
        ''' 50 and decrement it once per poll. Every DevRptSetPackageDataStatus report puts it back
        ''' to 50, so only a quiet spell of about two and a half minutes ends the wait.
        ''' </summary>
        Private m_CountDownValue As Integer
        ''' <summary>
        ''' Per-item target and executed counters for package writes. DevRptCallBack sets an
        ''' executed count to its target count minus the number of errors in that item's result
        ''' report; for example 40 targets and 3 errors give 37. The abbreviation, group and
        ''' program-key executed counts are passed to the package delete and write calls.
        ''' </summary>
        Private m_nAbbrTargetCount As Integer = 0
        Private m_nAbbrExecutedCount As Integer = 0
        Private m_nGroupAbbrTargetCount As Integer = 0
        Private m_nGroupAbbrExecutedCount As Integer = 0
        Private m_nProgramKeyTargetCount As Integer = 0
        Private m_nProgramKeyExecutedCount As Integer = 0
        Private m_nUserTargetCount As Integer = 0
        Private m_nUserExecutedCount As Integer = 0
        Private m_nUserAuthDataTargetCount As Integer = 0
        Private m_nUserAuthDataExecutedCount As Integer = 0
        Private m_nTrackTargetCount As Integer = 0
        Private m_nTrackExecutedCount As Integer = 0

        ''' <summary>コンストラクタ</summary>
        ''' <param name="_TargetDevice">予約対象デバイス</param>
        ''' <param name="_LogFolder">ログフォルダパス</param>
        ''' <param name="_DataFolder">データフォルダパス</param>
        ''' <param name="_CryptoKey">暗号鍵</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String,
                       ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
            ' The base sequence receives the log and data folders. Execute later uses m_DataFolder
            ' as the place for the cache file.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' The sequence works on the object returned by _TargetDevice.Copy(), not on the
            ' caller's device. WriteDeviceInfo later reads DeviceData, DeviceDataB01 and
            ' DeviceDataB02 of this object and replaces parts of DeviceDataB02.
            Me.m_targetDevice = _TargetDevice.Copy()

            ' ユーザーボックス自動作成
            Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
            ' ボックス名をユーザー名にする
            Me.m_BoxNameToUserName = _BoxNameToUserName

        End Sub

        ''' <summary>予約処理の実行</summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' The empty Catch drops any exception from the write or the cache save. ExecuteResult
            ' keeps the value last assigned before the exception, and TaskEnd is raised in Finally
            ' on every run.
            Try
                ''****************************
                '' 個別設定書込処理
                ''****************************
                Application.DoEvents()
                ' On a full run progress goes 10 here, then 20, 40, 50, 90 and 100 inside
                ' WriteDeviceInfo, and 100 again after it returns. Application.DoEvents just
                ' before lets the form repaint first.
                RaiseEvent NextProgress(10)

                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If

                ''処理結果用デバイス情報設定
                m_ResultDevice = m_targetDevice.Copy()

                ''個別設定書込
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)
                ' The caller sees 100 even when the write failed; ExecuteResult tells the outcome.
                RaiseEvent NextProgress(100)

                ' Only a successful write refreshes the result. Admin info, the admin setting and
                ' box data are copied in every success case. Authentication and address data are
                ' copied only when isDoLoad reports that function as loaded, so unloaded areas
                ' keep the values from the copy taken before the write.
                If m_ExecuteResult = True Then
                    ' デバイス管理情報の取得指定によっては初回取得した管理者情報を更新する
                    m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()

                    '管理者設定を結果に設定
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                    '認証情報がキャッシュデータのマージに必要な場合か
                    If Me.isDoLoad(m_DeviceManagementInfo, EFunction.UserAuth) Then
                        ' 編集用の認証情報で結果設定
                        m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If

                    ' 個別アドレス情報がキャッシュデータのマージに必要な場合か
                    If Me.isDoLoad(m_DeviceManagementInfo, EFunction.Address) Then
                        ' 編集用の個別アドレス情報で結果設定
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    End If

                    ' ユーザーボックス情報を保持
                    m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    '読み込みデータを戻り値に設定
                    m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

                    ' キャッシュファイル保存
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, _
                                       m_DataFolder, _
                                       m_DeviceManagementInfo, _
                                       m_CryptoKey)
                End If
            Catch ex As Exception
            Finally
                ''処理バーの終了
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>予約個別設定実行</summary>
        ''' <param name="_Device">操作対象デバイス</param>
        ''' <param name="m_DeviceManagementInfo">情報種別</param>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo(ByVal _Device As CDevice, _
                                             ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Replaces m_targetDevice with the argument. When Execute calls this it passes the
            ' same object, so the snapshots below are taken from the edited device.
            m_targetDevice = _Device

            ''転送前情報取得
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()

            ''転送後書込情報取得
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            ' LastError starts at NO_ERROR, so the Finally block can tell whether a step set an
            ' error and only then calls GetLastOpenApiError.
            LastError = ESDKLIBERROR.NO_ERROR

            ' The parameter has the same name as the field, so Me. is needed to store it. isDoLoad
            ' callers, DevRptCallBack and the package methods later read the management info from
            ' the field.
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo

            ''****************************
            '' 個別設定書込処理
            ''****************************
            RaiseEvent NextProgress(20)

            Dim Conn As Boolean = False
            ' IsLogin and EnterLock record which steps succeeded. The Finally block then logs out
            ' and unlocks only what was actually taken; a failure before login skips both.
            Dim IsLogin As Boolean = False
            Dim EnterLock As Boolean = False

            ' Every early Return False in this block still runs the Finally block, which undoes
            ' the lock and the login in reverse order. An exception goes to the empty Catch, and
            ' the function then returns False, the Boolean default.
            Try
                ''****************************
                '' ログイン処理
                ''****************************
                '' 装置接続
                If Connect(m_DeviceManagementInfo) = False Then
                    ' A failed connection ends the run with CONNECT. Neither login nor lock has
                    ' been taken, so the Finally block skips unlock and logout.
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                Conn = True

                '' ログイン
                If Login() = False Then
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                IsLogin = True

                ''****************************
                '' ログイン直後の準備処理
                ''****************************
                If AFTER_LOGIN_WAIT <> 0 Then
                    ' AFTER_LOGIN_WAIT adds a pause after login. The Finally block repeats the
                    ' same pause after unlocking and after logging out.
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ''****************************
                '' 共通管理者情報取得
                ''****************************
                If GetAdminDataCommon() = False Then
                    ' The common admin data is fetched before the IsPasswordAgreement check below.
                    ' That check reads the DeviceDataB02 admin security setting and, when it is
                    ' set, turns off automatic user-box creation for the rest of the run.
                    Return False
                End If

                '' シンプルパス設定時、自動ボックス作成処理を無効とする
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement Then
                    ' 自動ボックス作成しない
                    m_CreateUserBoxAuto = False
                End If

                ''****************************
                '' 装置ロック
                ''****************************
                If EnterDeviceLock() = False Then
                    ' The lock is taken only after login and the admin data fetch. EnterLock is
                    ' set next so the Finally block releases the lock before logging out.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                EnterLock = True

                ' The audit-log state decides whether writing may go on. Full stops with
                ' USER_CANCEL after an error dialog, NearFull asks the user, and any other state
                ' goes straight on.
                Dim tLogStatus As EAuditLogStatus
                ''****************************
                '' 監査ログ状況取得
                ''****************************
                If GetAuditLogStatus(tLogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                '' ログ状況確認
                If tLogStatus = EAuditLogStatus.Full Then
                    '' ログフル画面
                    Dim oMsg As New CMessageBox
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf tLogStatus = EAuditLogStatus.NearFull Then
                    '' ログ満杯間近
                    Dim oMsg As New CMessageBox
                    ' While the Yes/No warning is open, the progress view is paused and the parent
                    ' form disabled. Both the No branch and the Yes path call progressResume
                    ' before going on, so the form is enabled again either way.
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        '中止選択時はユーザによるキャンセル
                        progressResume()
                        ' Choosing No is reported with the same USER_CANCEL code as a full log.
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40)

                ''****************************
                '' 管理者情報書込
                ''****************************
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.AdminData) = True Then
                    ' When the AdminData function is loaded, admin data is written and then read
                    ' back from the device. Either failure ends the run.
                    If WriteAdminData() = False Then
                        Return False
                    End If
                    If GetAdminData() = False Then
                        Return False
                    End If
                End If

                ' 実行状況イベントにハンドラを追加
                Dim objType As Type = Me.GetType()
                ' The event named NowExcutingStatus is looked up by reflection and OnNextDevice is
                ' attached to it. Each status raised through that event on this object is then
                ' passed on as NextDevice. The handler is added each time this method runs and is
                ' not removed here.
                Dim objEvt As EventInfo = objType.GetEvent("NowExcutingStatus")
                Dim evtHandlerType As Type = objEvt.EventHandlerType
                ' GetMethod called with only a name finds public members, so OnNextDevice has to
                ' stay Public for this lookup.
                Dim objMethod As MethodInfo = GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")
                ' CreateDelegate binds OnNextDevice to this instance with the event's own handler
                ' type. The method's single String parameter must therefore match that delegate's
                ' signature.
                Dim objHandler As [Delegate] = [Delegate].CreateDelegate(evtHandlerType, Me, objMethod)
                Dim objAddMethod As MethodInfo = objEvt.GetAddMethod()
                Dim args As [Object]() = {objHandler}
                ' Invoking the event's add accessor is the reflection form of AddHandler.
                objAddMethod.Invoke(Me, args)

                RaiseEvent NextProgress(50)
                ''****************************
                '' 認証情報書込
                ''****************************
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.UserAuth) = True Then
                    ' フラグの初期化
                    Dim IsEditUser As Boolean = False

                    ' 認証情報に差異があれば書込対象
                    If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
                        ' Authentication is written only if something changed. The checks are, in
                        ' order: any difference between the edited DeviceData and DeviceDataB02,
                        ' then a user or track marked Deleted, then a changed operation level.
                        ' Each later check runs only while IsEditUser is still False.
                        IsEditUser = True
                    End If

                    ' 削除対象のユーザーがあれば書込対象
                    If Not IsEditUser Then
                        For index As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1

                            If m_targetDevice.DeviceData.Authentication.UserCollection(index).EditFlag = EEditFlag.Deleted Then
                                IsEditUser = True
                            End If
                        Next
                    End If

                    ' 削除対象のトラックがあれば書込対象
                    If Not IsEditUser Then
                        For index As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1

                            If m_targetDevice.DeviceData.Authentication.TrackCollection(index).EditFlag = EEditFlag.Deleted Then
                                IsEditUser = True
                            End If

                        Next
                    End If

                    If Not IsEditUser Then
                        ' A changed operation level on its own is enough to enter WriteAuthData,
                        ' since that method writes the operation-level setting at its end.
                        IsEditUser = isModifiedOperationLevel()

                    End If

                    ' When nothing changed WriteAuthData is skipped, but GetAuthData below still
                    ' runs. The authentication data is therefore read from the device on both
                    ' paths.
                    If IsEditUser = True Then
                        If WriteAuthData() = False Then
                            Return False
                        End If
                        ' An empty NextDevice marks the end of the authentication write in the
                        ' status text.
                        RaiseEvent NextDevice("")
                    End If

                    If GetAuthData() = False Then
                        Return False
                    End If

                End If


                ' Progress jumps from 50 to 90 before the address step, so the whole address write
                ' runs under 90.
                RaiseEvent NextProgress(90)
                ''****************************
                '' 個別アドレス情報書込
                ''****************************
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) = True Then
                    ' Address data is written, then read back together with the Tsi and fax
                    ' permanent settings. Any of these failures ends the run.
                    If WriteAddressData() = False Then
                        Return False
                    End If
                    RaiseEvent NextDevice("")

                    '個別アドレス情報取得
                    If GetAddressData() = False Then
                        Return False
                    End If

                    'Tsi
                    If Me.GetDevicePermanentSetting_Tsi = False Then
                        Return False
                    End If

                    'FAX設定
                    If Me.GetDevicePermanentSetting_Fax() = False Then
                        Return False
                    End If

                End If

                '=================='
                ' 現在のボックスリストを取得
                '=================='
                If Me.GetBoxConfiguration() = False Then
                    ' The box configuration is read whether or not any function was written. Its
                    ' user MaxNumberOfBox value sizes the box-list read that follows.
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                ' ボックスリストを取得する
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    ' MaxNumberOfBox is converted with Convert.ToInt32. A value that does not
                    ' parse throws, the Catch swallows it, and the method returns False.
                    Return False
                End If


                'ボックス名の最新化
                If (m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing) Then
                    ' When a user-box list is present, the box names held in both the abbreviation
                    ' and the program-key collections of DeviceDataB02 are refreshed from it. With
                    ' no list the names stay as they were.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                ' Return True still passes through the Finally block, which unlocks and logs out
                ' before the value reaches Execute.
                Return True

            Catch ex As Exception
            Finally
                '処理バーの状態更新
                '処理メッセージの更新(処理終了)
                RaiseEvent NextDevice("")
                ' Cleanup has its own Try, so a failing unlock, logout or log close cannot escape
                ' the method. Steps run in reverse order of setup: the lock first, then the login,
                ' then the log.
                Try
                    ' The OpenAPI error detail is fetched only when a step set LastError.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    ' Progress is forced to 100 here on every exit, success or failure.
                    RaiseEvent NextProgress(100)
                    ' 後処理
                    If EnterLock Then
                        ExitDeviceLock()
                    End If
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' ログアウト
                    If IsLogin Then
                        Logout()
                    End If
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' ログクローズ
                    If Not myLogger Is Nothing Then
                        myLogger.Close()
                    End If
                    ' A full garbage collection runs after cleanup. Errors in any cleanup step,
                    ' including this one, are dropped by the empty Catch.
                    System.GC.Collect()
                Catch ex As Exception
                End Try
            End Try

        End Function

        ''' <summary>
        ''' 管理者確認を行う。キャッシュを使用した予約設定による変更時の確認時に使用する。
        ''' </summary>
        ''' <param name="m_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            Return False
        End Function


        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Returns the result copy. It holds refreshed data only after a successful
                ' Execute.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set

        End Property


        ''' <summary>
        ''' False until Execute has run and WriteDeviceInfo returned True.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Overloads Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Without a stored fault the SDK error code reads as -1. With one, faultcode is
                ' converted with CInt.
                If Not Me.m_Fault Is Nothing Then
                    Return CInt(Me.m_Fault.faultcode)
                End If
                Return -1
            End Get
            Set(ByVal value As Integer)
                ' The setter writes into the existing m_Fault, so a fault must have been stored
                ' first.
                Me.m_Fault.faultcode = value
            End Set

        End Property

        Public Overloads Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        Public Overloads Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If Me.m_Fault Is Nothing Then
                    ' With no stored fault the detail is a single space.
                    Return " "
                End If
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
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

        ''' <summary>
        ''' progressSuspend raises this with False and progressResume with True; a listener hides or
        ''' shows the progress view on these values.
        ''' </summary>
        Public Event PauseProgress(Status As Boolean) Implements IComExecutable.PauseProgress


        ''' <summary>
        ''' Private event implementing TakEnd. Execute raises it once per run in its Finally block.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd


        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Carries a Double percentage. The literal values raised in this class are 10, 20, 40, 50,
        ''' 90 and 100.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' デバイスからの全読込が必要かを判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <param name="_Function">機能</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' Needs both DoLoad and the AllLoad option, whereas isDoLoad below needs DoLoad only.
            ' The result of ItemByFunction is used without a Nothing check, so each function
            ' passed in must have a load config.
            Dim wkLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If wkLoadConfig.DoLoad AndAlso wkLoadConfig.LoadOption = ELoadOption.AllLoad Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' デバイスからの読込が必要かを判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <param name="_Function">機能</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' Execute uses this test to decide whether authentication and address data go into the
            ' result device.
            Dim wkLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If wkLoadConfig.DoLoad Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Order matters. The progress view is told to pause before the parent is disabled, and
        ''' progressResume reverses this by enabling the parent before showing the view again.
        ''' </summary>
        Private Sub progressSuspend()
            ' Close progress bar gui.
            RaiseEvent PauseProgress(False)
            ' Disabled components.
            m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            ' Enabled components.
            m_Parent.Enabled = True
            ' Show progress bar gui.
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string until a logger exists; otherwise it returns the logger's file
        ''' name.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get

        End Property

        ''' <summary>
        ''' 認証情報書込<br/>
        ''' </summary>
        ''' <returns>処理結果</returns>
        ''' <remarks>
        ''' </remarks>
        Protected Overloads Function WriteAuthData() As Boolean

            ' At most one of the two flags can be set, since both compare the same
            ' DeviceAuthMethod string against different values.
            Dim IsBiometricAuth As Boolean = False
            Dim IsIcCardAuth As Boolean = False

            ' 認証データを設定に合わせて取得した場合はデバイスから再度取得
            If GetAuthData() = False Then
                ' Authentication data is read from the device again before any write. The checks
                ' below then compare DeviceDataB02 with the DeviceDataB01 snapshot.
                Return False
            End If

            ' 生体認証を使用するか
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                IsBiometricAuth = True
            End If

            ' ICカードを使用するか
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                IsIcCardAuth = True
            End If

            ' デバイスからの再取得有無とキャッシュに読み込んだ時の設定の整合性チェック：認証設定
            ' 再度読み込んだ認証設定が転送前の認証設定と異なっていた場合、転送処理を中断する
            If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                ' If the DeviceDataB02 authentication setting after the refresh differs from
                ' DeviceDataB01, the write stops with CONFLICT_AUTHDATA before anything is sent.
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            ' シンプルモード以外で認証モードが異なっていた場合、転送処理を中断する
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse _
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                ' The auth-mode comparison runs only when the simple authenticate mode or the
                ' simple track mode is not None. When both are None this check is skipped.
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            ' 外部サーバー認証でない場合ユーザー認証を行う
            Dim _IsUserAuth As Boolean = True
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
                _IsUserAuth = False
            End If

            ' ユーザ用データ作成
            Dim _DeviceAppendUserList As CUserInfoCollection
            Dim _DeviceDeleteUserList As CUserInfoCollection
            Dim _UserList As CUserInfoCollection
            Dim _TrackList As CTrackInfoCollection
            Dim _BaseTrackList As CTrackInfoCollection
            Dim _BiometricRegisterUserList As CUserInfoCollection = Nothing
            Dim _BiometricDeleteUserList As CUserInfoCollection = Nothing
            Dim _IcCardRegisterUserList As CUserInfoCollection = Nothing
            Dim _IcCardDeleteUserList As CUserInfoCollection = Nothing
            Dim _RegistPublicUserSetting As CUserInfo
            Dim _RegistBoxList As CUserBoxList

            ' This Try has no Catch. An exception from any helper leaves the method after the
            ' Finally block clears the lists and the status text, and WriteDeviceInfo's empty
            ' Catch then receives it.
            Try

                ' Hash=>コレクション変換(登録用ユーザー)
                _UserList = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                ' Hash=>コレクション変換(登録用公開ユーザー情報)
                _RegistPublicUserSetting = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                ' Hash=>コレクション変換(登録用トラック)
                _TrackList = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)

                ' Hash=>コレクション変換(追加用ユーザー)
                _DeviceAppendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)

                '生体認証可能な端末の場合
                If IsBiometricAuth Then
                    ' 生体認証登録情報を作成
                    _BiometricRegisterUserList = CAuthDataUtility.CreateBiometricRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)
                    ' 生体認証削除情報を作成
                    _BiometricDeleteUserList = CAuthDataUtility.CreateBiometricDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)
                End If

                'ICカード認証可能な端末の場合
                If IsIcCardAuth Then
                    ' ICカード登録情報を作成
                    _IcCardRegisterUserList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)
                    ' ICカード削除情報を作成
                    _IcCardDeleteUserList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)
                End If

                ' HASH=>コレクション変換(削除用ユーザー)
                _DeviceDeleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
                ' HASH=>コレクション変換(削除用トラック)
                _BaseTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                ' FileWriteCount -1 means no limit and keeps the item-by-item path. Any other
                ' value is the largest list size that path takes. For example, with a limit of 100
                ' and 150 users to register, the whole authentication write goes through
                ' WriteAuthDataByPackage instead.
                Dim _FileWriteCount As Integer = FileWriteCount
                If _FileWriteCount <> -1 Then
                    If _UserList.Count > _FileWriteCount OrElse _
                       _TrackList.Count > _FileWriteCount OrElse _
                       _DeviceAppendUserList.Count > _FileWriteCount OrElse _
                       _DeviceDeleteUserList.Count > _FileWriteCount OrElse _
                       _BaseTrackList.Count > _FileWriteCount Then

                        ' パッケージングする
                        If WriteAuthDataByPackage(IsBiometricAuth, IsIcCardAuth) = False Then
                            ' The package method builds its own lists, so on that path the lists
                            ' built here serve only for this size test.
                            Return False
                        Else
                            Return True
                        End If

                    End If
                End If

                ' The registration list used for the size test is cleared and replaced by one
                ' without IC-card data. The biometric and IC-card lists were built from the
                ' earlier list before it is cleared here.
                _UserList.Clear()
                ' ICカードを省いたリストを作成
                _UserList = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)
                ' 認証設定反映
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    ' The authentication setting is written only when its EditFlag is Registered.
                    ' It is written before any user or track step.
                    If Me.WriteDevicePermanentSetting_Authentication = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' 最新の認証設定に差し替え
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                ' 認証設定が公開設定の時
                If IsPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' 公開ユーザ情報を設定
                    If Me.WritePublicUser() = False Then
                        ' A failed public-user write sets SET_AUTHSETTING without returning; the
                        ' remaining steps still run.
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                    End If


                End If

                ' トラック削除
                If Me.DeleteTrack(_BaseTrackList) = False Then
                    ' Tracks marked for deletion are removed before any track is updated or
                    ' appended.
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If


                ' トラック管理がONの時
                If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' 登録処理のリクエスト数がMAXを超える場合クエリーを複数回に分けてリクエストする
                    If Me.WriteTrackSettingForUpdate(_TrackList) = False Then
                        ' Existing tracks are updated before new ones are appended, and the track
                        ' counters are cleared only after both.
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    If Me.WriteTrackSettingForAppend(_TrackList) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    ' トラックカウンタのクリア
                    If Me.ClearTrackCounter(_TrackList) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If
                ' ユーザー情報を削除
                '中で一定数毎に分割処理している
                If Me.DeleteUserAuthSetting(_DeviceDeleteUserList) = False Then
                    ' Users are deleted before any user is registered. The helper splits the
                    ' deletion into batches itself.
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                Dim IsAuthOn As Boolean
                IsAuthOn = IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting)
                ' ユーザー認証
                If IsAuthOn = True Then

                    ' With track management on, users lose any link to a track that is missing or
                    ' marked Deleted before they are registered.
                    If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' ユーザーに関連付けたトラック情報のうち存在しないものを削除する
                        updateLinkTrackID(_UserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If


                    ' 登録処理のリクエスト数がMAXを超える場合クエリーを複数回に分けてリクエストする
                    If Me.RegistUserAuthSetting(_UserList, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                        ' Registration uses the auth mode of the edited DeviceData setting, the
                        ' same setting that was written to the device above.
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' Biometric and IC-card data are matched to authentication numbers only after
                    ' RegistUserAuthSetting has run on _UserList.
                    If IsBiometricAuth Then    '生体認証可能な端末の場合
                        '生体認証情報と認証管理番号を紐づけます。
                        CAuthDataUtility.UpdateAuthNo(_UserList, _BiometricRegisterUserList)
                    End If


                    If IsIcCardAuth Then    'ICカード認証可能な端末の場合
                        'ICカード情報と認証管理番号を紐づけます。
                        CAuthDataUtility.UpdateAuthNo(_UserList, _IcCardRegisterUserList)
                    End If

                    ' ユーザーカウンタのクリア
                    If Me.ClearUserCounter(_UserList) = False Then
                        ' Counters are cleared for the registered users after the auth-number
                        ' matching.
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If

                    ' For both biometric and IC-card data, old entries are deleted before new ones
                    ' are written. None of this runs when user authentication is off.
                    If IsBiometricAuth Then    '生体認証可能な端末の場合
                        ' ユーザー認証情報の削除
                        If Me.DeleteUserAuthData(_BiometricDeleteUserList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        ' ユーザー認証情報の書込
                        If Me.WriteUserAuthData(_BiometricRegisterUserList) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If


                    If IsIcCardAuth Then    'ICカード認証可能な端末の場合
                        ' ユーザー認証情報の削除
                        If Me.DeleteUserAuthData(_IcCardDeleteUserList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        ' ユーザー認証情報の書込
                        If Me.WriteUserAuthData(_IcCardRegisterUserList) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                ' ユーザーボックス自動作成の確認
                If Me.m_CreateUserBoxAuto = True Then
                    ' Server authentication skips automatic private-box creation. WriteDeviceInfo
                    ' may already have turned the flag off when IsPasswordAgreement was set.
                    If (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()) Then
                        '何もしない
                    Else

                        ' CreateRegistBoxList builds the boxes to create from the appended users
                        ' and the current user-box list in DeviceDataB02. oTempUserBoxList is
                        ' passed in as a new, empty list.
                        Dim oTempUserBoxList As New ArrayList
                        _RegistBoxList = CAuthDataUtility.CreateRegistBoxList(_DeviceAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, oTempUserBoxList)
                        ' ユーザー個人ボックスの作成
                        If Me.CreatePrivateBox(_RegistBoxList, m_BoxNameToUserName) = False Then
                            LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                            Return False
                        End If
                    End If
                End If

                ' 操作レベル設定の変更確認
                Me.IsModedOperation = isModifiedOperationLevel()
                ' The result is kept in IsModedOperation so the address step that follows can
                ' accept configuration mismatches.
                If Me.IsModedOperation Then
                    If Me.WriteOperationLevelSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

            Finally

                ' 破棄。
                _UserList = Nothing
                ' Setting the locals to Nothing only drops references. The Finally block also
                ' raises an empty NextDevice on every exit.
                _RegistPublicUserSetting = Nothing
                _TrackList = Nothing
                _RegistBoxList = Nothing

                _BiometricRegisterUserList = Nothing
                _BiometricDeleteUserList = Nothing
                _IcCardRegisterUserList = Nothing
                _IcCardDeleteUserList = Nothing

                _DeviceDeleteUserList = Nothing
                _BaseTrackList = Nothing

                _DeviceAppendUserList = Nothing

                '処理バーの状態更新
                '処理メッセージの更新(処理終了)
                RaiseEvent NextDevice("")
            End Try

            ' Reached when every step returned success, including when the public-user write
            ' failed and only set LastError.
            Return True
        End Function

        ''' <summary>
        ''' ユーザー情報更新前にセットされたトラック情報を更新する
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
            ' If either list is Nothing, the users are left unchanged.
            If userList Is Nothing OrElse trackList Is Nothing Then
                Return
            End If
            Dim _user As CUserInfo = Nothing
            Dim _track As CTrackInfo = Nothing

            For i As Integer = 0 To userList.Count - 1
                _user = userList(i)
                _track = Nothing

                ' トラック名またはトラックIDからトラック情報を取得する
                If isGoodKey(_user.AuthUserSetting.TrackName) = True Then
                    ' A track name takes priority. The ID is used only when the name fails
                    ' isGoodKey and both isGoodKey and isGoodId accept the ID, which is then
                    ' converted with Convert.ToInt32 for the lookup.
                    _track = trackList.ItemByTrackName(_user.AuthUserSetting.TrackName)
                ElseIf isGoodKey(_user.AuthUserSetting.TrackID) = True AndAlso isGoodId(_user.AuthUserSetting.TrackID) = True Then
                    _track = trackList.ItemByTrackID(Convert.ToInt32(_user.AuthUserSetting.TrackID))
                End If

                ' トラックが存在しない場合(含む削除している場合)
                If _track Is Nothing OrElse _track.EditFlag = EEditFlag.Deleted Then
                    ' トラック情報は消しておく
                    _user.AuthUserSetting.TrackName = ""
                    ' A user whose track is missing or marked Deleted has both its track name and
                    ' its track ID cleared.
                    _user.AuthUserSetting.TrackID = ""
                End If
            Next
        End Sub

        ''' <summary>
        ''' アドレス情報書込<br/>
        ''' </summary>
        ''' <returns>処理結果</returns>
        ''' <remarks>
        ''' </remarks>
        Protected Overloads Function WriteAddressData() As Boolean

            ' デバイスから情報を再取得する
            If Me.GetAddressData = False Then
                ' Address data is read from the device again first, so the three configuration
                ' checks compare the edited DeviceData against the refreshed DeviceDataB02.
                Return False
            End If

            ' アドレス帳設定が一致せず、操作レベル変更もない場合は転送中断
            If Not Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
                ' A mismatch is accepted only when the authentication step changed the operation
                ' level. Otherwise the write stops with DEVICE_CINFIG_CONFLICT before anything is
                ' sent. The group and program-key checks below follow the same rule.
                If Me.IsModedOperation = False Then
                    LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            ' グループ設定が一致せず、操作レベル変更もない場合は転送中断
            If Not Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
                If Me.IsModedOperation = False Then
                    LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            ' プログラムキー設定が一致せず、操作レベル変更もない場合は転送中断
            If Not Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
                If Me.IsModedOperation = False Then
                    LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            'HASH=>コレクション形式への変換処理を行う

            Dim _FileWriteCount As Integer
            Dim _RegistAbbrList As CAbbrCollection
            Dim _RegistGroupAbbrList As CGroupAbbrCollection
            Dim _RegistProgramKeyList As CProgramKeyCollection
            Dim _DeleteAbbrList As CAbbrCollection
            Dim _DeleteGroupAbbrList As CGroupAbbrCollection
            Dim _DeleteProgramKeyList As CProgramKeyCollection

            Dim _AddSmimeList As CSMimeSettingList = Nothing
            Dim _DelSmimeList As CSMimeSettingList = Nothing

            ' The registration lists are built first because both the S/MIME split and the
            ' public-box lists are derived from them.
            _RegistAbbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
            _RegistGroupAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
            _RegistProgramKeyList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)

            ' The S/MIME add and delete lists built here serve the item-by-item path. The package
            ' path builds its own with the ForPackage helpers.
            getSetSmimeList(_RegistAbbrList, _RegistProgramKeyList, _AddSmimeList, _DelSmimeList)

            Dim _RegistBoxList As CUserBoxList
            Dim _RegistProgramKeyBoxList As CUserBoxList
            Dim _addUserBox As New Hashtable
            Dim _addProgramBox As New Hashtable

            ' Each call fills its Hashtable with links from box-list positions to the abbreviation
            ' or program-key numbers that need the box. updateBoxId later uses these links to copy
            ' each created BoxID back into those entries.
            _RegistBoxList = CAddressDataUtility.CreateCreatePublicBoxList(_RegistAbbrList, _addUserBox)
            _RegistProgramKeyBoxList = CAddressDataUtility.CreateCreatePublicBoxList(_RegistProgramKeyList, _addProgramBox)

            ' The delete lists feed both the size test and the item-by-item deletions.
            _DeleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
            _DeleteGroupAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
            _DeleteProgramKeyList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

            ' 処理単位回数設定値取得
            _FileWriteCount = Me.FileWriteCount

            ' 処理単位回数設定があり、いずれかの件数が超える場合
            If _FileWriteCount <> -1 AndAlso _
               (_DeleteAbbrList.Count > _FileWriteCount OrElse _
                _DeleteGroupAbbrList.Count > _FileWriteCount OrElse _
                _DeleteProgramKeyList.Count > _FileWriteCount OrElse _
                _RegistAbbrList.Count > _FileWriteCount OrElse _
                _RegistGroupAbbrList.Count > _FileWriteCount OrElse _
                _RegistProgramKeyList.Count > _FileWriteCount) Then

                ' On the package path public boxes are created first. The registration lists sent
                ' in the package then already carry the new BoxIDs.
                If _RegistBoxList.Count > 0 Then
                    If CreatePublicBox(_RegistBoxList) = True Then
                        ' updateBoxId runs only after the boxes were created; a creation failure
                        ' ends the write with CREATE_BOX_PUBLIC.
                        updateBoxId(_RegistAbbrList, _RegistBoxList, _addUserBox)

                    Else
                        '登録ボックス作成失敗
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                If _RegistProgramKeyBoxList.Count > 0 Then
                    If CreatePublicBox(_RegistProgramKeyBoxList) = True Then
                        updateBoxId(_RegistProgramKeyList, _RegistProgramKeyBoxList, _addProgramBox)

                    Else
                        '登録ボックス作成失敗
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                'パッケージングする
                If Me.WriteAddressDataByPackage(_RegistAbbrList, _RegistProgramKeyList) = False Then
                    ' Returns False without setting a code here. The package method sets LastError
                    ' itself when one of its queued steps fails.
                    Return False
                End If

                'TSI
                If Me.isModifiedTsiSetting Then
                    ' On both paths the Tsi and fax settings are written outside the package, each
                    ' only when its isModified check reports a change.
                    If Me.WriteTsiSetting = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

                'FAX設定
                If Me.isModifiedFaxSetting Then
                    If Me.WriteFaxSetting = False Then
                        LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If

            Else

                '============================
                '' Worker処理
                '============================
                ' S/MIME削除処理
                If DeleteAbbrSmime(_DelSmimeList) = False Then
                    ' The item-by-item path deletes in this order: S/MIME data, program keys,
                    ' groups, then abbreviations.
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If


                ' プログラムキー削除処理
                If DeleteProgramKey(_DeleteProgramKeyList) = False Then
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                ' グループ削除処理
                If DeleteGroupAbbr(_DeleteGroupAbbrList) = False Then
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                ' アドレス帳削除処理
                '中で一定数毎に分割処理している
                If DeleteAbbr(_DeleteAbbrList) = False Then
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                '  公開ボックスの登録処理
                If _RegistBoxList.Count > 0 Then
                    ' Public boxes are created after the deletions and before RegistAbbr.
                    ' updateBoxId writes each new BoxID into the matching registration entry, so
                    ' the abbreviations and program keys registered below point at the boxes just
                    ' created.
                    If CreatePublicBox(_RegistBoxList) = True Then
                        updateBoxId(_RegistAbbrList, _RegistBoxList, _addUserBox)

                    Else
                        '登録ボックス作成失敗
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If


                If _RegistProgramKeyBoxList.Count > 0 Then
                    If CreatePublicBox(_RegistProgramKeyBoxList) = True Then
                        updateBoxId(_RegistProgramKeyList, _RegistProgramKeyBoxList, _addProgramBox)

                    Else
                        '登録ボックス作成失敗
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If


                ' アドレス帳登録処理
                If RegistAbbr(_RegistAbbrList) = False Then
                    ' Registration order is abbreviations, their photos, groups, program keys,
                    ' then Tsi and fax settings, and S/MIME data last.
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ' アドレス帳顔写真設定
                If WriteAbbrPhotoData(_RegistAbbrList) = False Then
                    ' Photo data is written for the same registration list right after the
                    ' abbreviations themselves.
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ' グループ登録処理
                If RegistGroupAbbr(_RegistGroupAbbrList) = False Then
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                ' プログラムキー登録処理
                If RegistProgramKey(_RegistProgramKeyList) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'Tsi
                If Me.isModifiedTsiSetting Then
                    If Me.WriteTsiSetting = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

                'FAX設定
                If Me.isModifiedFaxSetting Then
                    If Me.WriteFaxSetting = False Then
                        LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If

                ' S/MIME登録処理
                If WriteAbbrSmime(_AddSmimeList) = False Then
                    ' S/MIME data is written after every abbreviation and program key in the
                    ' registration lists has been registered.
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

            End If

            'プログラム画面名称設定
            If Me.isModifiedProgramPageName() Then
                ' プログラム画面名称設定
                If WriteProgramPageName() = False Then
                    ' The program page name and the scan setting are written after either path,
                    ' each only when its check reports a change.
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

            End If

            ' スキャン設定の差分がある場合書込処理
            If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                ' スキャン設定をセット
                If WriteAbbrScanSetting() = False Then
                    ' The scan setting in the edited DeviceData admin setting is compared with
                    ' DeviceDataB02. Only a difference triggers WriteAbbrScanSetting.
                    LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If

            ' True means every step of the chosen path and both trailing writes succeeded.
            Return True

        End Function

        ''' <summary>
        ''' Copies created public-box IDs into abbreviations. Each key of linkList is the index into
        ''' boxList, and its value, as text, is the abbreviation number. For example, a link 0 to 12
        ''' gives abbreviation 12 the BoxID of boxList(0). An empty or Nothing boxList changes
        ''' nothing.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
            Dim newBoxList As New Hashtable
            If boxList IsNot Nothing AndAlso boxList.Count <> 0 Then
                Dim _box As CBoxInfo
                Dim _abbr As CAbbr

                Dim dum As String
                For Each boxHashKey As Integer In linkList.Keys
                    _box = boxList(boxHashKey)
                    dum = Convert.ToString(linkList(boxHashKey))
                    _abbr = list.ItemByAbbrNo(dum)
                    ' The BoxID is stored in the box mode of the abbreviation's send
                    ' configuration, within the same registration list that is sent later.
                    _abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = _box.BoxID
                Next
            End If
        End Sub

        ''' <summary>
        ''' Program-key form of the same update; entries are looked up by key number instead of
        ''' abbreviation number.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
            Dim newBoxList As New Hashtable
            If boxList IsNot Nothing AndAlso boxList.Count <> 0 Then
                Dim _box As CBoxInfo
                Dim _abbr As CProgramKey

                Dim dum As String
                For Each boxHashKey As Integer In linkList.Keys
                    _box = boxList(boxHashKey)
                    dum = Convert.ToString(linkList(boxHashKey))
                    _abbr = list.ItemByKeyNo(dum)
                    _abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = _box.BoxID
                Next
            End If
        End Sub

        ''' <summary>
        ''' 登録が必要なSMIME分類を行う<br/>
        ''' </summary>
        ''' <returns>void</returns>
        ''' <remarks>
        ''' </remarks>
        Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            ' Splits S/MIME work by comparing each entry to be registered with the DeviceDataB02
            ' entry of the same number. An entry whose SmimeData is Exist goes to the add list
            ' when its setting differs from the device's. An entry without S/MIME whose device
            ' counterpart has it puts the device's setting on the delete list. Equal settings, or
            ' no S/MIME on either side, add nothing.
            Dim wCountI As Integer

            Dim addSmime As New CSMimeSettingList '追加用
            Dim delSmime As New CSMimeSettingList '削除用

            'abbr
            For wCountI = 0 To abbrList.Count - 1

                ' The device entry is found by position, number minus one: AbbrNo 5 reads index 4.
                ' The DeviceDataB02 collection must therefore hold entries in number order
                ' starting at 1.
                Dim targetInfo As CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection(CInt(abbrList(wCountI).AbbrNo) - 1).SendConfiguration.AddressInfo
                'SMIMEの追加が必要な場合か
                If abbrList(wCountI).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    '装置の設定と比較
                    If targetInfo.SmimeSetting.Equals(abbrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        addSmime.Add(abbrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf targetInfo.SmimeData = "Exist" Then
                    ' The device-side setting is queued for deletion, since that is the setting
                    ' the device holds.
                    delSmime.Add(targetInfo.SmimeSetting)
                End If

                targetInfo = Nothing
            Next

            'pgr
            For wCountI = 0 To pgrList.Count - 1
                ' Program keys use the same positional lookup, KeyNo minus one.
                Dim targetInfo As CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(CInt(pgrList(wCountI).KeyNo) - 1).SendConfiguration.AddressInfo
                'SMIMEの追加が必要な場合か
                If pgrList(wCountI).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    '装置の設定と比較
                    If targetInfo.SmimeSetting.Equals(pgrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        addSmime.Add(pgrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf targetInfo.SmimeData = "Exist" Then
                    delSmime.Add(targetInfo.SmimeSetting)
                End If

                targetInfo = Nothing
            Next

            ' New lists are returned on every call, empty when nothing matched, so callers can
            ' pass them on without a Nothing check.
            addList = addSmime
            delList = delSmime


        End Sub


        ''' <summary>
        ''' Abbreviation half of getSetSmimeList for the package path, with the same add, delete and
        ''' positional rules.
        ''' </summary>
        Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim wCountI As Integer

            Dim addSmime As New CSMimeSettingList '追加用
            Dim delSmime As New CSMimeSettingList '削除用

            'abbr
            For wCountI = 0 To abbrList.Count - 1

                Dim targetInfo As CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection(CInt(abbrList(wCountI).AbbrNo) - 1).SendConfiguration.AddressInfo
                'SMIMEの追加が必要な場合か
                If abbrList(wCountI).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    '装置の設定と比較
                    If targetInfo.SmimeSetting.Equals(abbrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        addSmime.Add(abbrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf targetInfo.SmimeData = "Exist" Then
                    delSmime.Add(targetInfo.SmimeSetting)
                End If

                targetInfo = Nothing
            Next

            addList = addSmime
            delList = delSmime


        End Sub


        ''' <summary>
        ''' Program-key half for the package path, kept separate so the package can delete and
        ''' register program-key S/MIME data in their own queued steps.
        ''' </summary>
        Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim wCountI As Integer

            Dim addSmime As New CSMimeSettingList '追加用
            Dim delSmime As New CSMimeSettingList '削除用


            'pgr
            For wCountI = 0 To pgrList.Count - 1
                Dim targetInfo As CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(CInt(pgrList(wCountI).KeyNo) - 1).SendConfiguration.AddressInfo
                'SMIMEの追加が必要な場合か
                If pgrList(wCountI).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    '装置の設定と比較
                    If targetInfo.SmimeSetting.Equals(pgrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        addSmime.Add(pgrList(wCountI).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf targetInfo.SmimeData = "Exist" Then
                    delSmime.Add(targetInfo.SmimeSetting)
                End If

                targetInfo = Nothing
            Next

            addList = addSmime
            delList = delSmime

        End Sub


        Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef delList As CSMimeSettingList)
        End Sub


        ''' <summary>
        ''' Sends one request per Private box to change its owner to the public user, and stops at
        ''' the first refused request. Boxes with any other attribute are skipped, so a list with no
        ''' Private box returns True without sending anything.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim Result As Boolean = True
            ' Timeout value passed to m_Req.Request for each owner change.
            Dim Timeout As Integer = 1000
            Dim strXml As String
            Dim strRes As String
            Dim strTrackID As String
            Dim i As Integer = 0

            '進捗状況メッセージ内容を作成
            Dim strStatusHead As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & _
                oUserBoxList.Count & "/"
            ' The status text is the resource message, the box count and a slash, then the 1-based
            ' position, then a slash and the count again.
            Dim strStatusTail As String = "/" & oUserBoxList.Count

            Dim _BoxInfo As CBoxInfo
            Try
                For i = 0 To (oUserBoxList.Count - 1)

                    _BoxInfo = oUserBoxList(i)
                    ' 個人ボックスをオーナー変更対象とする
                    If _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        RaiseEvent NextDevice(strStatusHead & i + 1 & strStatusTail)
                        ' Every owner change sends TrackID 1 and ServerIndex 1 together with the
                        ' public user.
                        strTrackID = "1"

                        ' リクエストXMLの作成
                        strXml = String.Format(
                            "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                            "<LockKey>{1}</LockKey>" &
                            "<NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName>" &
                            "<ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo>" &
                            "<BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>",
                            m_AuthKey,
                            m_LockKey,
                            strTrackID,
                            _BoxInfo.BoxID)
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", strXml)
                        ' The request and the response are both logged, and the response is kept
                        ' in m_Response.
                        strRes = m_Req.Request("AppReqChangeUserBoxOwner", 0, Timeout, strXml)
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", strRes)
                        m_Response = strRes

                        '応答解析
                        If Not CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            '失敗エラー解析
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            ' A reply that is not an acknowledgement stores the parsed fault,
                            ' which LastSdkErrorInfo and LastOpenAPIErrorDetail then report, and
                            ' stops the loop. Boxes after it are left unchanged.
                            Result = False
                            log("ChangeBoxTypeToPublic", False, _BoxInfo.BoxID, "Public")
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, _BoxInfo.BoxID, "Public")

                        End If

                    End If
                Next i

            Catch ex As Exception
                ' An exception anywhere in the loop also gives False; the log entry shows
                ' Exception instead of a box ID.
                Result = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return Result

        End Function

        ''' <summary>
        ''' Status text for the progress view. Several methods raise it with an empty string at the
        ''' end of a step.
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        ''' <summary>
        ''' Public so the reflection lookup in WriteDeviceInfo finds it. Shadows hides any base
        ''' member of this name. It passes the status text on as NextDevice.
        ''' </summary>
        Public Shadows Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

        ''' <summary>
        ''' Receives the device's package reports, possibly while the waiting loop of the package
        ''' method is sleeping. Result reports update m_PackageWriteResult, the executed counters
        ''' and the log. The last-file result sets m_ReceivedRptCallback to end the wait. Status
        ''' reports update the status text and refill m_CountDownValue. The outer empty Catch drops
        ''' every exception.
        ''' </summary>
        Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As OpenAPISDK.BaseLayer.DevRequest.DevReqCallbackArg)
            Dim resultData As Boolean = True
            Dim osetres As New CDevRptSetPackageDataResult
            Dim osetStatus As New CDevRptSetPackageDataStatus
            Dim blnResult As Boolean = False
            Dim strMsg As String
            Try
                ' Reports from any IP address other than this sequence's host are ignored.
                If Not e.DeviceInfo.IPAddress.Equals(toIpAddress(m_DeviceManagementInfo.HostAddress)) Then
                    Exit Sub
                End If

                ' Result reports are parsed into a typed object. A report for FILEID_LAST closes
                ' the whole package; any other report covers one item kind.
                If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                    osetres = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

                    '' ファイル単位の処理終了
                    If osetres.FileID = FILEID_LAST Then

                        ' The final result is ANDed with resultData, which is still True here. A
                        ' success keeps whatever the item reports left in m_PackageWriteResult,
                        ' and a failure forces False.
                        If osetres.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            m_PackageWriteResult = m_PackageWriteResult And resultData
                        Else
                            m_PackageWriteResult = False
                        End If
                        ' Setting this flag ends the polling loop of the waiting package method at
                        ' its next check.
                        m_ReceivedRptCallback = True
                    Else

                        '******************************************************
                        '' 結果確認
                        '******************************************************

                        If osetres.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            strMsg = "I"
                            blnResult = True
                        Else
                            strMsg = "E"
                            blnResult = False
                        End If

                        Dim count As Integer

                        ' Each item result is ANDed in, so one failed item makes the whole package
                        ' fail even when the final result reports success.
                        m_PackageWriteResult = m_PackageWriteResult And blnResult

                        ' Each case logs the result, shows the item kind in the status text, and
                        ' counts the errors in SetErrorList, using 0 when the list is Nothing. It
                        ' logs each error, and some cases also update a counter.
                        Select Case osetres.RequestItem
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                log("SetPackageDataResult", blnResult, GetMessageResource("Abbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        ' err.ID is argument {0} and err.SetErrorCode is {1}. The
                                        ' appended ({1}) shows the code; the ID appears only if
                                        ' the resource text contains {0}.
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("RegistAbbr") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If


                                ' Executed abbreviations are the target count minus the errors
                                ' reported, for example 40 minus 3 gives 37.
                                m_nAbbrExecutedCount = m_nAbbrTargetCount - count

                            ' The S/MIME, biometric and card cases change no counter; they only
                            ' log and update the status text.
                            Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                log("SetPackageDataResult", blnResult, GetMessageResource("AbbrSmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("WriteAbbrSmime") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("SetUserAuthData") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("SetUserAuthData") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                log("SetPackageDataResult", blnResult, GetMessageResource("GroupAbbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("RegistGroupAbbr") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                                ' Groups follow the same target-minus-errors rule.
                                m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - count

                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                log("SetPackageDataResult", blnResult, GetMessageResource("ProgramKey"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("RegistProgramKey") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                                ' Program keys follow the same target-minus-errors rule.
                                m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - count

                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime

                                log("SetPackageDataResult", blnResult, GetMessageResource("ProgramKeySmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("WriteProgramKeySmime") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                log("SetPackageDataResult", blnResult, GetMessageResource("TrackSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting")))

                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("RegistTrackSetting") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If


                                ' Tracks follow the same target-minus-errors rule.
                                m_nTrackExecutedCount = m_nTrackTargetCount - count

                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting")))
                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("RegistUserAuthSetting") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                                ' Users follow the same target-minus-errors rule.
                                m_nUserExecutedCount = m_nUserTargetCount - count

                            Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                log("SetPackageDataResult", blnResult, GetMessageResource("Photo"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo")))
                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("RegistAbbr") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If


                                m_nAbbrTargetCount = m_nAbbrTargetCount - count

                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserBox"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox")))
                                If osetres.ResultInfo.SetErrorList Is Nothing Then
                                    count = 0
                                Else
                                    count = osetres.ResultInfo.SetErrorList.Length

                                    Dim err As CSetErrorInfo
                                    For Each err In osetres.ResultInfo.SetErrorList
                                        rptlog(
                                            String.Format(
                                                GetMessageResource("RegistAbbr") & "({1})",
                                                err.ID,
                                                err.SetErrorCode),
                                            False)
                                    Next
                                End If

                                m_nAbbrTargetCount = m_nAbbrTargetCount - count

                        End Select

                    End If
                    '*************************
                ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                    Try
                        ' Status reports are parsed in their own Try, so a bad status report still
                        ' reaches the countdown refill below.
                        osetStatus = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

                        '処理対象選択
                        If (osetStatus IsNot Nothing) AndAlso
                            (m_HashTableFileID.ContainsKey(osetStatus.FileID) = True) Then

                            ' m_HashTableFileID maps a file ID to a table holding one message key.
                            ' That key's table maps the current item ID to the text shown. The
                            ' keys are tried in a fixed order and only the first one present is
                            ' used.
                            Dim wkHash As Hashtable = DirectCast(m_HashTableFileID(osetStatus.FileID), Hashtable)
                            Dim wkMsg As Hashtable

                            If wkHash.ContainsKey("DeleteTrackMsg") = True Then
                                wkMsg = DirectCast(wkHash("DeleteTrackMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteTrackStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("SetTrackSettingAppendMsg") = True Then
                                wkMsg = DirectCast(wkHash("SetTrackSettingAppendMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetTrackStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("DeleteUserAuthSettingMsg") = True Then
                                wkMsg = DirectCast(wkHash("DeleteUserAuthSettingMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("RegistUserAuthSettingMsg") = True Then
                                wkMsg = DirectCast(wkHash("RegistUserAuthSettingMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("CreateUserBoxMsg") = True Then
                                wkMsg = DirectCast(wkHash("CreateUserBoxMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("CreateUserBoxStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("SetUserAuthDataMsg") = True Then
                                wkMsg = DirectCast(wkHash("SetUserAuthDataMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserAuthDataStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("DeleteUserAuthDataMsg") = True Then
                                wkMsg = DirectCast(wkHash("DeleteUserAuthDataMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserAuthDataStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("SetSMimeMsg") = True Then
                                wkMsg = DirectCast(wkHash("SetSMimeMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetSMimeStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("DeleteSMimeMsg") = True Then
                                wkMsg = DirectCast(wkHash("DeleteSMimeMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteSMimeStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("SetPhotoDataMsg") = True Then
                                wkMsg = DirectCast(wkHash("SetPhotoDataMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPhotoDataStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("SetAbbrMsg") = True Then
                                wkMsg = DirectCast(wkHash("SetAbbrMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetAbbrStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("DeleteAbbrMsg") = True Then
                                wkMsg = DirectCast(wkHash("DeleteAbbrMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteAbbrStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("SetGroupAbbrMsg") = True Then
                                wkMsg = DirectCast(wkHash("SetGroupAbbrMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetGroupAbbrStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("DeleteGroupAbbrMsg") = True Then
                                wkMsg = DirectCast(wkHash("DeleteGroupAbbrMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteGroupAbbrStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("DeleteProgramKeyMsg") = True Then
                                wkMsg = DirectCast(wkHash("DeleteProgramKeyMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteProgramKeyStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))

                            ElseIf wkHash.ContainsKey("SetProgramKeyMsg") = True Then
                                wkMsg = DirectCast(wkHash("SetProgramKeyMsg"), Hashtable)
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetProgramKeyStatusMsg"), wkMsg(osetStatus.CurrentID).ToString))
                            End If
                        End If
                    Catch
                    End Try

                    ' Any status report, whether or not its file ID is known, refills the
                    ' countdown to 50. This keeps the waiting loop alive while the device is still
                    ' working.
                    m_CountDownValue = Convert.ToInt32(50.0)
                End If

            Catch

            End Try

        End Sub

        ''' <summary>
        ''' Queues the whole address write as one package, starts it and waits for the device's
        ''' reports. It sets up the report receiver, then queues S/MIME deletes, program-key, group
        ''' and abbreviation deletes, abbreviation, group and program-key registrations, and S/MIME
        ''' registrations. It then starts the package and polls until the final result arrives or
        ''' the status reports stop. The Finally block removes the callbacks on every exit.
        ''' </summary>
        Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection,
                                                     ByVal oRegistProgramList As CProgramKeyCollection) As Boolean


            ''*******************************************************
            '' 通信系の初期設定。
            ''*******************************************************
            Dim devNetDesc As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing


            Try
                '****************************
                '' パッケージング前処理
                '****************************
                Dim _AddSmimeList, _DelSmimeList As CSMimeSettingList
                Dim _AddProgramSmimeList, _DelProgramSmimeList As CSMimeSettingList

                '変数初期化
                m_HashTableFileID = New Hashtable

                ' The four S/MIME lists start as Nothing. The two ForPackage helpers assign new
                ' lists to them.
                _AddSmimeList = Nothing
                _AddProgramSmimeList = Nothing
                _DelSmimeList = Nothing
                _DelProgramSmimeList = Nothing

                getSetAbbrSmimeListForPackage(oRegistAbbrList, _AddSmimeList, _DelSmimeList)
                getSetProgramSmimeListForPackage(oRegistProgramList, _AddProgramSmimeList, _DelProgramSmimeList)

                '' データを装置のバージョンに適応させる
                updateForVersion()

                ' File IDs restart at 0 for each package, and m_HashTableFileID was replaced
                ' above. Status reports therefore map only onto this package's entries.
                m_FileID = 0

                devNetDesc = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription()
                ' The device's IP address is used for both callback registrations and matches the
                ' filter in DevRptCallBack.
                devNetDesc.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)

                '' パッケージング時再初期化。
                m_ReceivedRptCallback = False
                ' A new report receiver is created for each package, with a callback timeout of
                ' CALLBACK_TIMEOUT times 1000.
                m_DevReqManager = OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance
                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

                ' The callback port follows the request channel: the SSL port when m_Req uses SSL,
                ' the plain port otherwise. The same port is used again when the callbacks are
                ' removed.
                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If

                Dim pathName As String = Path.DirectorySeparatorChar & "DRADEVIO" &
                    Path.DirectorySeparatorChar & "PSDA"

                ' The certificate path is built from the local application data folder, pathName
                ' and the fixed subfolder and file name below.
                Dim strProductRootFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                strProductRootFolder &= pathName
                m_DevReqManager.CertificateFile =
                        String.Format(
                            "{0}\Systemdata\Data\syoumei.p12",
                            strProductRootFolder
                            )


                ' Both report kinds go to DevRptCallBack. Both are registered before any item is
                ' queued or the write is started, so no early report is missed.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), devNetDesc, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), devNetDesc, m_CurrentCallbackPort)

                ' プログラムキーS/MIME削除
                'パッケージセット
                If DeleteProgramKeySmimeByPackage(_DelProgramSmimeList) = False Then
                    ' A queuing step that fails returns at once with its error code, before
                    ' WriteStartByPackage, so the package is never started.
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                ' アドレス帳S/MIME削除
                If DeleteAbbrSmimeByPackage(_DelSmimeList) = False Then
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                ' プログラムキー削除処理
                'パッケージセット
                If DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, 0) = False Then
                    ' The program-key, group and abbreviation executed counters are handed to the
                    ' queuing calls as they stand; DevRptCallBack updates them later from the
                    ' result reports.
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                ' グループ削除処理
                'パッケージセット
                If DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, 0) = False Then
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                ' アドレス帳削除処理
                'パッケージセット
                If DeleteAbbrByPackage(m_nAbbrExecutedCount, 0) = False Then
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                ' アドレス帳登録処理
                'パッケージセット
                If WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, 0) = False Then
                    ' Abbreviation registration is queued with the list whose BoxIDs updateBoxId
                    ' already set in WriteAddressData.
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ' グループ登録処理
                'パッケージセット
                If WriteGroupAbbrByPackage() = False Then
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                ' プログラムキー登録処理
                'パッケージセット
                If WriteProgramKeyByPackage(oRegistProgramList) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                ' アドレス帳S/MIME登録
                'パッケージセット
                If WriteAbbrSmimeByPackage(_AddSmimeList) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False

                End If
                ' プログラムキーS/MIME登録
                If WriteProgramKeySmimeByPackage(_AddProgramSmimeList) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False

                End If


                '*****************************
                '' パッケージング(書込処理実行)
                '*****************************

                ' コールバック終了確認
                m_PackageWriteResult = True

                ' 書き込みスタート
                WriteStartByPackage()
                ' At most 7200 polls of 3 seconds each, about six hours, even while status reports
                ' keep the countdown full.
                Dim tNum As Integer = 7200

                ' 応答を待機する
                m_CountDownValue = Convert.ToInt32(50.0)

                ' Each pass checks for the final result, reports progress, counts down, and sleeps
                ' only if the wait goes on. With no status report the fiftieth pass ends the wait
                ' after 49 sleeps, about 147 seconds.
                For count As Integer = 1 To tNum
                    If m_ReceivedRptCallback = True Then
                        Exit For
                    End If

                    Me.RaiseProgressEvent(m_ProgressValue)

                    m_CountDownValue = m_CountDownValue - 1

                    If m_CountDownValue <= 0 Then
                        ' Leaving on the countdown makes this path fail, as it does for users.
                        m_PackageWriteResult = False
                        Exit For
                    End If

                    Threading.Thread.Sleep(3000)
                Next

                ' Returns whatever the reports left in m_PackageWriteResult, or False when the
                ' countdown ran out.
                Return m_PackageWriteResult

            Catch ex As Exception
                ' An exception while queuing or waiting returns False; the Finally block still
                ' removes the callbacks.
                Return False

            Finally
                ' 受信を停止する

                Try

                    ' The callbacks are removed with the same device description and port used to
                    ' register them; errors are dropped.
                    If Not m_DevReqManager Is Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devNetDesc, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devNetDesc, m_CurrentCallbackPort)

                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception

                End Try

                ' Clearing the field marks that no package write is running.
                m_DevReqManager = Nothing

            End Try

        End Function


        ''' <summary>
        ''' 機種によるデータの変換処理を行う
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub updateForVersion()
            ' Adapts the edited DeviceData address data to the device's version in place. Each
            ' abbreviation, the groups and each program key are converted for m_OapVersion. The
            ' Ifax 600x600 capability is turned off when the device's maximum Ifax resolution is
            ' not UltraSuperFine.
            Dim TRACK_FUNCTION As Boolean = True

            ' IFAXマックス600dpi適用時True
            Dim _600dpiFlag As Boolean

            ' Only this exact value enables 600 dpi. Any other value, Nothing included, leaves
            ' _600dpiFlag False.
            If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                _600dpiFlag = True
            End If

            ' The numbers of fax abbreviations and fax groups are collected first, because
            ' UpdateProgramKey needs both lists.
            Dim FaxAbbrList As New StringCollection
            Dim FaxGroupAbbrList As New StringCollection

            'アドレス帳
            For Each targetAbbr As CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
                'バージョンコンバート
                CVersionConvertUtility.UpdateAbbr(targetAbbr, Me.m_OapVersion)
                'Faxアドレスの場合リスト作成
                If CVersionConvertUtility.IsFaxAddress(targetAbbr) = True Then
                    ' The number goes through Convert.ToInt32 and back to text, so "007" is stored
                    ' as "7".
                    FaxAbbrList.Add(Convert.ToInt32(targetAbbr.AbbrNo).ToString)
                End If
                ' 600dpi非対応の場合、Ifaxの600dpi解像度を無効にする
                If Not _600dpiFlag Then
                    If ("Ifax".Equals(targetAbbr.SendConfiguration.AddressInfo.SendMode)) Then
                        targetAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next

            'グループのバージョンコンバート
            CVersionConvertUtility.UpdateGroup(
                m_targetDevice.DeviceData.Address.GroupAbbrCollection,
                m_targetDevice.DeviceData.Address.AbbrCollection,
                m_OapVersion)

            'Groupアドレス帳
            For Each targetAbbr As CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
                'Faxグループの場合リスト作成
                If targetAbbr.SendGroup = "Fax" Then
                    ' Group numbers are normalised the same way, so "03" is stored as "3".
                    FaxGroupAbbrList.Add(Convert.ToInt32(targetAbbr.GroupAbbrNo).ToString)
                End If
            Next

            ' Program keys are converted last, after both fax lists are complete; TRACK_FUNCTION
            ' is True on every call.
            For Each targetPgkey As CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
                CVersionConvertUtility.UpdateProgramKey(targetPgkey, FaxAbbrList, FaxGroupAbbrList, Me.m_OapVersion, TRACK_FUNCTION)
                ' 600dpi非対応の場合、Ifaxの600dpi解像度を無効にする
                If Not _600dpiFlag Then
                    If ("Ifax".Equals(targetPgkey.SendConfiguration.AddressInfo.SendMode)) Then
                        targetPgkey.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' 認証設定書込パッケージ処理<br/>
        ''' </summary>
        ''' <returns>処理結果</returns>
        ''' <remarks>
        ''' </remarks>
        Protected Overloads Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean,
                                                              ByVal bolIsIcCard As Boolean) As Boolean
            ' Package form of WriteAuthData. After the same conflict checks it sets up the report
            ' receiver and writes the authentication setting and public user. It then queues
            ' track, user, biometric, IC-card and private-box steps, starts the package and waits.
            ' Only after that does it clear track and user counters and write the operation level.
            Dim _TrackExecutedCount As Integer
            Dim _UserExecutedCount As Integer
            Dim IsTimeout As Boolean
            Dim devNetDesc As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

            '================================================
            ' 事前準備
            '================================================
            ' デバイスからの再取得有無とキャッシュに読み込んだ時の設定の整合性チェック：認証設定
            ' 再度読み込んだ認証設定が転送前の認証設定と異なっていた場合、転送処理を中断する
            If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                ' Same conflict rule as in WriteAuthData. No GetAuthData runs here first, so
                ' DeviceDataB02 is compared as WriteAuthData left it after its own refresh.
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            ' シンプルモード以外で認証モードが異なっていた場合、転送処理を中断する
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse _
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            ' 外部サーバー認証でない場合ユーザー認証を行う
            Dim _IsUserAuth As Boolean = True
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
                _IsUserAuth = False
            End If

            ' ユーザ用データ作成
            Dim _DeviceAppendUserList As CUserInfoCollection
            Dim _DeviceDeleteUserList As CUserInfoCollection
            Dim _UserList As CUserInfoCollection
            Dim _TrackList As CTrackInfoCollection
            Dim _BaseTrackList As CTrackInfoCollection
            Dim _BiometricRegisterUserList As CUserInfoCollection = Nothing
            Dim _BiometricDeleteUserList As CUserInfoCollection = Nothing
            Dim _IcCardRegisterUserList As CUserInfoCollection = Nothing
            Dim _IcCardDeleteUserList As CUserInfoCollection = Nothing
            Dim _RegistPublicUserSetting As CUserInfo
            Dim _RegistBoxList As CUserBoxList

            Try
                '****************************
                '' パッケージング前処理
                '****************************

                '変数初期化
                m_FileID = 0
                ' File IDs and the file-ID table are reset before anything is queued, so status
                ' reports map only to this package.
                m_HashTableFileID = New Hashtable

                devNetDesc = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription()
                devNetDesc.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)

                ' The flag is cleared before the callbacks are registered, so only this package's
                ' final result can set it.
                m_ReceivedRptCallback = False
                m_DevReqManager = OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance()
                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim pathName As String = Path.DirectorySeparatorChar & "DRADEVIO" &
                Path.DirectorySeparatorChar & "PSDA"

                Dim strProductRootFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                strProductRootFolder &= pathName
                m_DevReqManager.CertificateFile = _
                        String.Format(
                            "{0}\Systemdata\Data\syoumei.p12",
                            strProductRootFolder
                            )

                ' The callbacks are registered before any list is built or any step is queued.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), devNetDesc, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), devNetDesc, m_CurrentCallbackPort)

                ' Hash=>コレクション変換(登録用ユーザー)
                _UserList = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice)
                ' Hash=>コレクション変換(登録用公開ユーザー情報)
                _RegistPublicUserSetting = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                ' Hash=>コレクション変換(登録用トラック)
                _TrackList = CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)

                ' Hash=>コレクション変換(追加用ユーザー)
                _DeviceAppendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)

                '生体認証可能な端末の場合
                If bolIsBioMetric Then

                    ' 生体認証登録情報を作成
                    _BiometricRegisterUserList = CAuthDataUtility.CreateBiometricRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)

                    ' 生体認証削除情報を作成
                    _BiometricDeleteUserList = CAuthDataUtility.CreateBiometricDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)

                End If

                'ICカード認証可能な端末の場合
                If bolIsIcCard Then

                    ' ICカード登録情報を作成
                    _IcCardRegisterUserList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)

                    ' ICカード削除情報を作成
                    _IcCardDeleteUserList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _UserList)

                End If

                ' As in WriteAuthData, the biometric and IC-card lists come from the full list,
                ' and the registration list is then rebuilt without IC-card data.
                _UserList.Clear()
                ' ICカードを省いたリストを作成
                _UserList = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)

                ' HASH=>コレクション変換(削除用ユーザー)
                _DeviceDeleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
                ' HASH=>コレクション変換(削除用トラック)
                _BaseTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                '================================================
                ' 書込処理
                '================================================

                ' 認証設定反映
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    ' The authentication setting is written with the same call as in
                    ' WriteAuthData, ahead of the queued steps.
                    If Me.WriteDevicePermanentSetting_Authentication() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' 最新の認証設定に差し替え
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                ' 認証設定が公開設定の時
                If IsPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' 公開ユーザ情報を設定
                    If Me.WritePublicUser() = False Then
                        ' As in WriteAuthData, a failed public-user write only sets the error code
                        ' and the remaining steps still run.
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                    End If

                End If

                ' トラック削除
                If Me.DeleteTrackByPackage(_BaseTrackList, _TrackExecutedCount, 0) = False Then
                    ' The same _TrackExecutedCount variable is passed to both track steps, and
                    ' _UserExecutedCount to both user steps.
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                ' トラック管理がONの時
                If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    If Me.WriteTrackByPackage(_TrackList, _TrackExecutedCount, 0) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If

                ' ユーザー情報を削除
                If Me.DeleteUserByPackage(_DeviceDeleteUserList, _UserExecutedCount, 0) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                ' ユーザー認証
                If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then

                    If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' ユーザーに関連付けたトラック情報のうち存在しないものを削除する
                        updateLinkTrackID(_UserList, m_targetDevice.DeviceData.Authentication.TrackCollection)

                    End If

                    ' ユーザー登録
                    If Me.WriteUserByPackage(_UserList, _UserExecutedCount, 0) = False Then
                        ' Users are queued for registration after the user deletions and after
                        ' their track links were cleaned.
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    If bolIsBioMetric Then    '生体認証可能な端末の場合
                        '生体認証情報と認証管理番号を紐づけます。
                        CAuthDataUtility.UpdateAuthNo(_UserList, _BiometricRegisterUserList)
                    End If


                    If bolIsIcCard Then    'ICカード認証可能な端末の場合
                        'ICカード情報と認証管理番号を紐づけます。
                        CAuthDataUtility.UpdateAuthNo(_UserList, _IcCardRegisterUserList)
                    End If

                    If bolIsBioMetric Then    '生体認証可能な端末の場合
                        ' ユーザー認証情報の削除
                        If Me.DeleteUserAuthDataByPackage(_BiometricDeleteUserList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        ' ユーザー認証情報の書込
                        If Me.WriteUserAuthDataByPackage(_BiometricRegisterUserList) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If


                    If bolIsIcCard Then    'ICカード認証可能な端末の場合
                        ' ユーザー認証情報の削除
                        If Me.DeleteUserAuthDataByPackage(_IcCardDeleteUserList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        ' ユーザー認証情報の書込
                        If Me.WriteUserAuthDataByPackage(_IcCardRegisterUserList) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                ' ユーザーボックス自動作成の確認
                If Me.m_CreateUserBoxAuto = True Then
                    ' Server authentication again skips automatic private-box creation.
                    If (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()) Then
                        '何もしない
                    Else

                        Dim oTempUserBoxList As New ArrayList
                        _RegistBoxList = CAuthDataUtility.CreateRegistBoxList(_DeviceAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, oTempUserBoxList)
                        ' ユーザー個人ボックスの作成
                        If Me.CreateUserPrivateBoxByPackage(_RegistBoxList, m_BoxNameToUserName) = False Then
                            LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                            Return False
                        End If
                    End If
                End If

                '****************************
                '' パッケージング(書込処理実行)
                '****************************

                ' コールバック終了確認
                m_PackageWriteResult = True

                ' 書き込みスタート
                WriteStartByPackage()
                ' Same waiting scheme as WriteAddressDataByPackage: up to 7200 polls of 3 seconds,
                ' ended early by the final result or by 50 polls without a status report.
                Dim tNum As Integer = 7200

                ' 応答を待機する
                m_CountDownValue = Convert.ToInt32(50.0)


                For count As Integer = 1 To tNum
                    If m_ReceivedRptCallback = True Then
                        Exit For
                    End If

                    Me.RaiseProgressEvent(m_ProgressValue)

                    m_CountDownValue = m_CountDownValue - 1

                    If m_CountDownValue <= 0 Then
                        ' Running out of countdown is recorded in IsTimeout and returns False
                        ' below; m_PackageWriteResult is not changed.
                        IsTimeout = True
                        Exit For
                    End If

                    Threading.Thread.Sleep(3000)
                Next

                ' 応答待ちタイムアウト
                If IsTimeout Then
                    Return False
                End If

                ' トラックカウンタのクリア
                If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' Counters are cleared only after the wait ends, so they are cleared for the
                    ' tracks and users the package wrote.
                    If Me.ClearTrackCounter(_TrackList) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' ユーザーカウンタのクリア
                If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' The user counters are cleared only when user authentication is on.
                    If Me.ClearUserCounter(_UserList) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' 操作レベル設定の変更確認
                Me.IsModedOperation = isModifiedOperationLevel()
                ' The operation level is written last, as in WriteAuthData, and IsModedOperation
                ' is set for the address step that follows.
                If Me.IsModedOperation Then
                    If Me.WriteOperationLevelSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

            Finally
                ' 破棄。
                _UserList = Nothing
                _RegistPublicUserSetting = Nothing
                _TrackList = Nothing
                _RegistBoxList = Nothing

                _BiometricRegisterUserList = Nothing
                _BiometricDeleteUserList = Nothing
                _IcCardRegisterUserList = Nothing
                _IcCardDeleteUserList = Nothing

                _DeviceDeleteUserList = Nothing
                _BaseTrackList = Nothing

                _DeviceAppendUserList = Nothing

                '処理バーの状態更新
                '処理メッセージの更新(処理終了)
                RaiseEvent NextDevice("")

                ' 受信を停止する
                Try

                    ' The callbacks are removed on every exit, including the early returns above.
                    If Not m_DevReqManager Is Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devNetDesc, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devNetDesc, m_CurrentCallbackPort)

                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception

                End Try

                m_DevReqManager = Nothing

            End Try

            ' Returns the combined report result; every early return inside the Try has already
            ' given False.
            Return m_PackageWriteResult

        End Function

    End Class
End Namespace
