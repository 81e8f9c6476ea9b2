' Writes the edited data held in a CDevice to one device through the request layer (m_Req) and
' then rebuilds the result device from what the device reports afterwards. Execute calls
' WriteDeviceInfo, which connects, logs in, reads admin data, decides on a device lock and checks
' the audit log. It then writes the product, authentication and address functions selected in
' m_DeviceManagementInfo and re-reads the boxes; its Finally releases the lock, logs out and
' closes the log, in that order. Three views of the device are compared throughout: DeviceData
' holds the edits, DeviceDataB01 the state when the data was loaded, and DeviceDataB02 the
' device-side state that the read steps refresh. When a register or delete list is larger than
' FileWriteCount on a device with a hard disk, the writes are queued as a package, started with
' WriteStartByPackage and awaited by a polling loop that DevRptCallBack ends by setting
' m_ReceivedRptCallback, or that times out through m_CountDownValue.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Collections.Generic
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Windows.Forms

Namespace SdkLibV69.ComSequence
''' <summary>
''' Implements IComExecutable, so a caller sets DeviceManagementInfo and Parent, calls Execute, and
''' then reads Device, ExecuteResult and the error properties once TakEnd has been raised.
''' </summary>
Public Class CDetailInfoWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

#Region "変数宣言"
    Public Event OnProgress(ByVal percentage As Integer)
    '処理結果データ
    Private m_ResultDevice As CDevice
    ''' <summary>
    ''' Key handed to CLocalFileConctol.SaveToCacheFile when the cache file is written after a
    ''' successful run.
    ''' </summary>
    Private m_CryptoKey As String
    '実行結果
    Private m_DeviceLockRequire As Boolean
    ''' <summary>
    ''' Holds whether the operation level was modified, as computed by the authentication write. The
    ''' address writes read it afterwards to let configuration differences pass, so it stays False
    ''' unless an authentication write in this instance has set it.
    ''' </summary>
    Private IsModedOperation As Boolean = False

#Region "データ設定完了状況確認機能"
    ''' <summary>パッケージ書込み完了確認用</summary>
    Private m_DevReqManager As DevRequest.DevReqManager
    ''' <summary>DevRptSetPackageDataResult受信フラグ</summary>
    Private m_ReceivedRptCallback As Boolean = False
    ''' <summary>コールバック完了待ちタイムアウト(タイムアウト:10分)</summary>
    Private Const CALLBACK_TIMEOUT As Integer = 600
    ''' <summary>実行結果</summary>
    Private m_ExecuteResult As Boolean

    ''' <summary>
    ''' Owner form passed to CMessageBox for the audit-log dialogs.
    ''' </summary>
    Private m_Parent As Form
#End Region

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Keeps the Copy() of the supplied device rather than the instance itself, so the write steps
    ''' and the result assembly do not work on the caller's object. The two box flags steer
    ''' automatic private-box creation and box naming in the authentication write.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String _
                   , ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice.Copy()
        m_CreateUserBoxAuto = _CreateUserBoxAuto
        m_BoxNameToUserName = _BoxNameToUserName 'Ver.4.1OM-001-2011
        ' Starts False; checkDeviceLockRequire sets the real value after the admin data has been
        ' read.
        m_DeviceLockRequire = False
    End Sub
#End Region

#Region "実行処理"
    ''' <summary>
    ''' 個別情報書込みシーケンスを実行する
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Execute() Implements IComExecutable.Execute
        Try
            Dim nIdx1 As Integer = 0
            Dim nIdx2 As Integer = 0
            Dim myAbbr As CAbbr
            Dim myAbbrOrg As CAbbr
            ' Lets pending window messages be processed before the blocking device work starts on
            ' this thread.
            Application.DoEvents()
            ' Progress goes to 10 here, then through the values WriteDeviceInfo raises (20, 40,
            ' 50, 90, 100), then to 100 again after it returns.
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            ' The result starts as a copy of the unmodified target, so if the write fails Device
            ' still returns the data the caller supplied.
            m_ResultDevice = m_targetDevice.Copy
            ' DeviceManagementInfo must have been assigned beforehand, because WriteDeviceInfo
            ' reads the host address and the per-function load flags from it.
            m_ExecuteResult = Me.WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)
            RaiseEvent NextProgress(100)
            'Ver.4.1OM-001-2011
            If m_ExecuteResult = True Then
                '書き込み完了後、書込み失敗フラグを戻す
                '書込み失敗が発生していた場合、書き込み時のデータで上書きする
                'CR[A7]ファイル未書込み対応
                m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount = 0
                ' Each edited address entry flagged as failed during the job replaces the entry
                ' with the same AbbrNo in DeviceDataB02 with a copy of itself, and each
                ' replacement adds one to ItemFailedCount. Example: edited entries 5 and 12 are
                ' flagged and both numbers exist in DeviceDataB02, so both slots are overwritten
                ' and ItemFailedCount ends at 2. The inner loop scans the whole device-side
                ' collection for every flagged entry.
                For nIdx2 = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                    myAbbr = m_targetDevice.DeviceData.Address.AbbrCollection.Item(nIdx2)
                    If myAbbr.IsWriteFailDuringJobExecution = True Then
                        For nIdx1 = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                            myAbbrOrg = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(nIdx1)
                            If myAbbrOrg.AbbrNo = myAbbr.AbbrNo Then
                                m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(nIdx1) = myAbbr.Copy()
                                m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount += 1
                            End If
                        Next

                    End If
                Next


                ' Admin device info, admin setting and boxes are always copied from the target.
                ' Authentication and address data are copied only when their function is marked
                ' DoLoad; otherwise the result keeps the values from the initial copy.
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                '機能Loadを行わない場合は元データを設定
                If isDoLoad(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.USER_AUTH) Then
                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                End If
                If isDoLoad(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If
                m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                ' The result's editable data becomes a copy of the device-side data, so a caller
                ' that edits the returned device starts from what was read after the write.
                m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                'Ver.4.2.4 ADDRBK-L03-104
                CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
            End If
        Catch ex As Exception
        Finally
            ' Raised from Finally, so listeners learn that the run has ended whether the write
            ' succeeded, failed or threw.
            RaiseEvent TakEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every selected step succeeds. Each failing step returns False,
    ''' usually after setting LastError, and an exception also yields False because the function
    ''' then ends without a Return. The parameter shares its name with the field and shadows it
    ''' inside this method, while helpers such as checkDeviceLockRequire and DevRptCallBack read the
    ''' field instead.
    ''' </summary>
    Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        '入力デバイス情報
        m_targetDevice = _Device
        ' Ver.4.1.502.30.0 CR[A6] ADDRBK-L03-126
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        ' Snapshots of the loaded state (DeviceDataB01) and of the edited state (DeviceData) are
        ' taken before any write changes the device object.
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        LastError = ESDKLIBERROR.NO_ERROR
        RaiseEvent NextProgress(20)
        ' These three flags record which stages were reached, so the Finally block undoes only
        ' those: it exits the lock only if the lock was entered, and logs out only after a
        ' successful login.
        Dim ConnectComplete As Boolean = False
        Dim bLoginComplete As Boolean = False
        Dim bDeviceLockEntered As Boolean = False
        Try
            If Connect(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            ConnectComplete = True
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            bLoginComplete = True

            ' AFTER_LOGIN_WAIT is passed to Thread.Sleep and is therefore in milliseconds; the
            ' same pause is repeated in Finally around the lock release and the logout.
            If Me.AFTER_LOGIN_WAIT <> 0 Then
                Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If

            ' Admin data must be read first, because the next condition and the later package
            ' decisions read DeviceAdminSetting from DeviceDataB02 (security, hard-disk option,
            ' auth device setting).
            If GetAdminDataCommon() = False Then
                Return False
            End If
            ' Automatic private-box creation is switched off when the password-agreement security
            ' setting is on or no hard disk is installed. Because the flag is only set in the
            ' constructor, it also stays off for later runs of the same instance.
            If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement()) OrElse (m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False) Then
                m_CreateUserBoxAuto = False
            End If

            '機能確認
            checkDeviceLockRequire()

            ' A lock failure stops the run with DEVICE_LOCK before anything has been written.
            If m_DeviceLockRequire Then
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                bDeviceLockEntered = True
            End If

            '監査ログの確認
            '2012.04.24 監査ログの確認ロジックを変更
            Dim LogStatus As EAuditLogStatus
            ' A failed status query stops the run with GET_SUPPORTFUNCTION. Full stops it with
            ' USER_CANCEL without asking. NearFull asks the user and stops with USER_CANCEL on No.
            ' Both dialogs need Parent to be set, because progressSuspend and progressResume use
            ' m_Parent.Enabled.
            If GetAuditLogStatus(LogStatus) = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            If LogStatus = EAuditLogStatus.Full Then
                Dim msgpm As New CMessageBox
                progressSuspend()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            ElseIf LogStatus = EAuditLogStatus.NearFull Then
                Dim msgpm As New CMessageBox
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                ' On Yes the dialog closes, input is enabled again and the run carries on to the
                ' writes.
                progressResume()
            End If

            '強制認証操作設定を反射
            RaiseEvent NextProgress(40)
            ' With PRODUCT selected, the operation-level admin data is written and then read back,
            ' so the later comparisons see the device's admin state after the write.
            If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.PRODUCT) Then
                '操作レベル書込み → [P]
                If WriteAdminData() = False Then
                    Return False
                End If
                '書き込み後のデータ取得（比較用）
                If GetAdminData() = False Then
                    Return False
                End If
            End If
            ' Finds the event named NowExcutingStatus on the runtime type and attaches
            ' OnNextDevice to it, so status text raised through that event reaches listeners as
            ' NextDevice. GetEvent returns Nothing when no public event of that name exists; the
            ' next line then throws, and the method ends with False after Finally has run.
            Dim mtype As Type = Me.GetType()
            Dim myei As System.Reflection.EventInfo = mtype.GetEvent("NowExcutingStatus")
            Dim myht As Type = myei.EventHandlerType
            ' GetMethod called with only a name finds public methods, which is why OnNextDevice is
            ' Public. CreateDelegate also needs its signature to match the event's handler type.
            Dim myMeth As System.Reflection.MethodInfo = GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")
            Dim myHandler As [Delegate] = [Delegate].CreateDelegate( _
                myht, Me, myMeth)
            Dim myAddHandler As System.Reflection.MethodInfo = myei.GetAddMethod()
            Dim parms = {myHandler}
            myAddHandler.Invoke(Me, parms)
            RaiseEvent NextProgress(50)

            ' Decides whether authentication needs writing by trying these checks in order and
            ' stopping at the first hit: a difference in the whole Authentication object, any user
            ' or track whose EditFlag is Modified, then the operation-level, TSI and fax checks.
            ' GetAuthData re-reads the device-side data even when nothing was written.
            If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.USER_AUTH) Then
                '認証データ設定を反映
                Dim blUpdateUser As Boolean = False
                If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
                    blUpdateUser = True
                    ' When the authentication objects differ, the auth-setting EditFlag is zeroed
                    ' before WriteAuthData runs. WriteAuthData writes the permanent authentication
                    ' setting only when that flag equals EEditFlag.Modified.
                    If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> 0 Then
                        m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = 0
                    End If
                End If
                If Not blUpdateUser Then
                    'Ver.4.2.4 ADDRBK-L03-116
                    For idx As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1 Step 1
                        If m_targetDevice.DeviceData.Authentication.UserCollection.Item(idx).EditFlag = CEnumDefine.EEditFlag.Modified Then
                            blUpdateUser = True
                            Exit For
                        End If
                    Next idx
                End If

                'Ver.4.2.4 ADDRBK-L03-116
                If Not blUpdateUser Then
                    For index As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1 Step 1
                        If m_targetDevice.DeviceData.Authentication.TrackCollection.Item(index).EditFlag = CEnumDefine.EEditFlag.Modified Then
                            blUpdateUser = True
                            Exit For
                        End If
                    Next index
                End If

                If Not blUpdateUser Then
                    blUpdateUser = isModifiedOperationLevel()
                End If
                If Not blUpdateUser Then
                    blUpdateUser = isModifiedTsiSetting()
                End If
                If Not blUpdateUser Then
                    blUpdateUser = isModifiedFaxSetting()
                End If
                If blUpdateUser Then
                    If Not WriteAuthData() Then
                        Return False
                    End If
                    ' An empty status string follows each write phase, here and in the Finally
                    ' blocks.
                    RaiseEvent NextDevice(String.Empty)
                End If
                If Not GetAuthData() Then
                    Return False
                End If
            End If
            RaiseEvent NextProgress(90)
            ' The exclusive variant is used only when no device lock is held; with the lock held,
            ' WriteAddressData also handles public boxes, TSI, fax and scan settings.
            If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                If m_DeviceLockRequire Then
                    'Ver.4.2.21
                    If Not WriteAddressData() Then
                        Return False
                    End If
                Else
                    If Not WriteAddressData_ActiveJobChk() Then
                        Return False
                    End If
                End If
                RaiseEvent NextDevice(String.Empty)
                'アドレス書込み
                '   [P]アドレス帳以降の複数座帳処理以外
                '   [P]個別アドレス帳リスト以降の複数座帳処理
                '   [P]登録個別アドレスリスト以降の複数座帳処理
                If Not GetAddressData() Then
                    Return False
                End If
                'Ver.4.2.24 bNotIncludedInConfiguration = trueでダウンロード
                If (Not GetDevicePermanentSetting_Tsi()) Then
                    Return False
                End If
                If (Not GetDevicePermanentSetting_Fax()) Then
                    Return False
                End If
            End If

            'ユーザボックス取得
            If GetBoxConfiguration() = False Then
                LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If
            'ユーザボックス書込み → [P]ユーザーボックス
            If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                Return False
            End If
            ' When box data exists, the box names held in address entries and program keys are
            ' refreshed from the box list.
            If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                ' ユーザ名更新
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If
            Return True
        Catch ex As Exception
        Finally
            'セッション耐性
            RaiseEvent NextDevice(String.Empty)
            ' Cleanup runs on every exit path in a fixed order: fetch the last error detail if a
            ' step failed, report 100 percent, release the lock, pause, log out, pause, close the
            ' log and force a collection. The inner Try keeps a cleanup failure from replacing the
            ' value the method is returning.
            Try
                '最後のエラーの有無を確認
                If (LastError <> ESDKLIBERROR.NO_ERROR) Then
                    GetLastOpenApiError()
                End If
                RaiseEvent NextProgress(100)
                ' The lock is released while the session is still logged in, before Logout.
                If bDeviceLockEntered Then
                    ExitDeviceLock()
                End If
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If
                If bLoginComplete Then
                    Logout()
                End If
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If
                If myLogger IsNot Nothing Then
                    myLogger.Close()
                End If
                System.GC.Collect()

            Catch ex As Exception

            End Try
        End Try
    End Function

    ''' <summary>
    ''' Decides whether the write runs under a device lock, checked in this priority order.
    ''' PRODUCT always locks. Otherwise USER_AUTH locks when auth data, operation level, TSI or fax
    ''' settings changed. If no lock is required yet, ADDRESS locks when the public box check hits
    ''' for addresses or program keys to
    ''' register, or when scan settings changed. With none of these selected, no lock is taken.
    ''' </summary>
    Private Sub checkDeviceLockRequire()
        ' Reset first so a value from an earlier run does not carry over.
        m_DeviceLockRequire = False
        If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.PRODUCT) Then
            m_DeviceLockRequire = True
        ElseIf m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.USER_AUTH) Then
            Dim bHit As Boolean = False
            If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
                bHit = True
            End If
            If Not bHit Then
                bHit = isModifiedOperationLevel()
            End If
            If Not bHit Then
                bHit = isModifiedTsiSetting()
            End If
            If Not bHit Then
                bHit = isModifiedFaxSetting()
            End If
            If bHit Then
                m_DeviceLockRequire = True
            End If
        End If
        If Not m_DeviceLockRequire AndAlso m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
            ' Each ADDRESS check leaves the method as soon as it hits, so the later lists are not
            ' built once a lock is already required.
            Dim myList As CAbbrCollection = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
            Dim bHit As Boolean
            bHit = CAddressDataUtility.CheckPublicBoxListForDeviceLock(myList)
            If bHit Then
                m_DeviceLockRequire = True
                Exit Sub
            End If

            Dim myrlist As CProgramKeyCollection = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
            bHit = CAddressDataUtility.CheckPublicBoxListForDeviceLock(myrlist)
            If bHit Then
                m_DeviceLockRequire = True
                Exit Sub
            End If

            If CheckScanSettingModified() = True Then
                m_DeviceLockRequire = True
                Exit Sub
            End If

        End If
    End Sub
#End Region

#Region "管理者パスワード確認処理"
    ''' <summary>
    ''' 装置の管理者認証チェック処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

    End Function
#End Region

#Region "Property"
    ''' <summary>
    ''' Returns the result assembled by Execute; before a run it holds whatever was last assigned.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' False until Execute has finished a successful write.
    ''' </summary>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Returns the fault code recorded by the last failed request, or -1 when no fault has been
    ''' recorded.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            If Not m_Fault Is Nothing Then
                Return m_Fault.faultcode
            Else
                Return -1
            End If
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = Value 'エラーコード
        End Set
    End Property

    ''' <summary>
    ''' Direct access to m_LastError, the last sequence-level error.
    ''' </summary>
    Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return Me.m_LastError       '保持している最後のエラー
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            Me.m_LastError = Value      '保持している最後のエラー
        End Set
    End Property

    ''' <summary>
    ''' Returns a single space rather than an empty string when no fault has been recorded.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            If m_Fault Is Nothing Then
                Return " "
            Else
                Return m_Fault.faultstring
            End If
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value                 'SDKの最後のエラーの詳細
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

    Public Event PauseProgress(ByVal Pause As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

#End Region

#Region "機能選択状況設定確認処理"
    ''' <summary>
    ''' True only when the function is both marked DoLoad and set to load from the device
    ''' (ELoadOption.DEVICE); the non-short-circuit And evaluates both sides. ItemByFunction has to
    ''' return a config for the given function.
    ''' </summary>
    Private Function isLoadFromDevice( _
        ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
        , ByVal _Function As InterfaceDefine.CEnumDefine.EFunction _
        ) As Boolean
        Dim LoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If LoadConfig.DoLoad = True And LoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.DEVICE Then
            Return True
        Else
            Return False
        End If
    End Function

    '機能読込み対象かの確認
    Private Function isDoLoad( _
        ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
        , ByVal _Function As InterfaceDefine.CEnumDefine.EFunction _
        ) As Boolean
        ' Unlike isLoadFromDevice, this ignores LoadOption. Execute uses it to decide whether
        ' authentication and address data are copied into the result.
        Dim LoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If LoadConfig.DoLoad Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Progressコントロール抑止"
    ''' <summary>
    ''' progressSuspend and progressResume must be called in pairs around every modal dialog.
    ''' Suspend raises PauseProgress(False) and disables the parent; resume enables the parent again
    ''' and raises PauseProgress(True). The audit-log check calls resume on each path before it
    ''' returns.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False            '2009/03/17 add 進捗中の入力は不許可とする
    End Sub
#End Region

#Region "Progressコントロール再開"
    Private Sub progressResume()
        m_Parent.Enabled = True             '2009/03/17 add 進捗中の入力は不許可とする
        RaiseEvent PauseProgress(True)
    End Sub
#End Region

#Region "LogFileName"
    ''' <summary>
    ''' Empty when no logger has been created.
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property
#End Region

#Region "WriteAuthData"
    ''' <summary>
    ''' (B02)認証設定書込み処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function WriteAuthData() As Boolean
        ' Returns False at the first failing step, usually after setting LastError. When the lists
        ' are too large, it hands the whole job to WriteAuthDataByPackage and returns that result.
        ' Otherwise it writes each step directly in this order: permanent setting, public user,
        ' tracks, users, counters, biometric or IC-card data, user re-read, private boxes and
        ' operation level.
        Dim bolIsBioMetric As Boolean = False
        Dim bolIsIcCard As Boolean = False

        ' Reads the current authentication data from the device first, so the conflict checks
        ' below compare against fresh device-side values.
        If Not GetAuthData() Then
            Return False
        End If
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
            bolIsBioMetric = True
        End If
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
            bolIsIcCard = True
        End If
        ' If the device's auth setting now differs from the one recorded in DeviceDataB01, the
        ' write stops with CONFLICT_AUTHDATA before anything is sent.
        If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If
        ' When the device uses a simple authentication or track mode, the edited setting must pass
        ' IsSameAuthModeForDetailWrite against the device's setting; a mode change stops the write
        ' with CONFLICT_AUTHMODE_CHANGE.
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None _
            OrElse m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None _
            Then
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If
        Dim blPublicCheck As Boolean = True
        If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then  'Ver4.0.1
            blPublicCheck = False
        End If
        Dim userListBioReg As CUserInfoCollection = Nothing
        Dim userListBioDel As CUserInfoCollection = Nothing
        Dim userListIcCardReg As CUserInfoCollection = Nothing
        Dim userListIcCardDel As CUserInfoCollection = Nothing
        Dim userListReg As CUserInfoCollection
        Dim userPublicReg As CUserInfo
        Dim trackListReg As CTrackInfoCollection
        Dim userAppend As CUserInfoCollection
        Dim userListDel As CUserInfoCollection
        Dim trackListDel As CTrackInfoCollection
        Dim userBoxList As CUserBoxList
        Try

            ' The register, public-user, track and appended-user lists are derived from the
            ' difference between the edited data and the device-side data.
            userListReg = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
            userPublicReg = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
            trackListReg = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
            userAppend = CAuthDataUtility.CreateAppendUserList(m_targetDevice)
            ' Biometric register and delete lists are built only for the Au102 device type,
            ' compared case-insensitively through ToUpper; for other biometric types both lists
            ' keep their initial Nothing.
            If bolIsBioMetric AndAlso m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                'Au102(ベイン)指静脈認証時
                userListBioReg = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
                userListBioDel = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
            End If
            If bolIsIcCard Then
                'icカード認証時
                userListIcCardReg = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
                userListIcCardDel = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
            End If

            'Ver.4.1OM-001-2011


            userListDel = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
            trackListDel = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

            ' Chooses the package path when a hard disk is installed, FileWriteCount is not -1,
            ' and any of the five lists is strictly larger than FileWriteCount. Example: with
            ' FileWriteCount 100, 150 users to register go by package, while exactly 100 users go
            ' by single writes. The package branch returns right after WriteAuthDataByPackage,
            ' skipping the rest of this method.
            Dim nFileWriteCount As Integer = FileWriteCount
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso nFileWriteCount <> -1 Then
                If userListReg.Count > nFileWriteCount OrElse _
                    trackListReg.Count > nFileWriteCount OrElse _
                    userAppend.Count > nFileWriteCount OrElse _
                    userListDel.Count > nFileWriteCount OrElse _
                    trackListDel.Count > nFileWriteCount _
                Then
                    'パッケージ書込み
                    If WriteAuthDataByPackage(bolIsBioMetric, bolIsIcCard) = False Then
                        Return False
                    End If
                    Return True     'Ver.4.2.2
                End If
            End If

            'Ver.4.1OM-001-2011
            userListReg.Clear()
            ' The register list is rebuilt without IC-card data after the size test, so the test
            ' uses the full list while the single writes use this one.
            userListReg = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)
            '簡易認証セキュリティポリシー設定
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Modified Then
                ' The permanent authentication setting is written only when its EditFlag is
                ' Modified; WriteDeviceInfo may have zeroed that flag before this call.
                If Not WriteDevicePermanentSetting_Authentication() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            ' From here on, the device-side copy carries the edited auth setting.
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

            'パブリック設定  
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' A failed public user write sets SET_AUTHSETTING and stops the method,
                ' which then returns False.
                If Not WritePublicUser() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            'トラックID削除  
            If Not DeleteTrack(trackListDel) Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                'ユーザエラー設定無し
                Return False
            End If
            'トラック登録・更新
            'トラック管理の設定がある場合、追加・更新を行う
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Tracks are deleted before any are updated or appended. With track management on,
                ' updates, appends and counter clears follow in that order, and a failure stops
                ' the method with SET_TRACK or SET_TRACK_COUNTER_CLEAR.
                If Not WriteTrackSettingForUpdate(trackListReg) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                If Not WriteTrackSettingForAppend(trackListReg) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                'トラックカウンタークリア
                If Not ClearTrackCounter(trackListReg) Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If

            'ユーザ削除
            If Not DeleteUserAuthSetting(userListDel) Then
                LastError = ESDKLIBERROR.DELETE_USER
                'ユーザエラー設定無し
                Return False
            End If
            'ユーザ登録・更新
            'ユーザ管理の設定がある場合、追加・更新を行う
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                'Ver.4.1OM-003
                '機器のトラック設定がOFFの場合、トラック関連情報はリセットする
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Users are linked only to tracks that exist and are not being modified;
                    ' updateLinkTrackID clears any other link before registration.
                    updateLinkTrackID(userListReg, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If

                ' Registers or updates the users with the edited AuthMode; a failure sets
                ' SET_USERAUTH.
                If Not RegistUserAuthSetting(userListReg, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                'ユーザカウンタクリア   
                If bolIsBioMetric Then
                    ' UpdateAuthNo runs after registration and before the counter clear and the
                    ' auth-data writes, so the biometric and IC-card lists are aligned with the
                    ' registered user list before they are used.
                    CAuthDataUtility.UpdateAuthNo(userListReg, userListBioReg)
                End If
                If bolIsIcCard Then
                    CAuthDataUtility.UpdateAuthNo(userListReg, userListIcCardReg)
                End If

                If Not ClearUserCounter(userListReg) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If

                'ユーザ認証データ設定  生体データ・IC カードデータは認証データを削除→認証データ設定の後に行う
                If bolIsBioMetric Then
                    If Not DeleteUserAuthData(userListBioDel) Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not WriteUserAuthData(userListBioReg, False) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                If bolIsIcCard Then
                    If Not DeleteUserAuthData(userListIcCardDel) Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not WriteUserAuthData(userListIcCardReg, False) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If


            'ユーザ情報クリア
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            'ユーザ情報を読込
            If Not GetUserAuthSetting() Then
                ' User settings are reloaded into the device-side user collection, which was
                ' cleared just before; a failed read returns False without a new LastError.
                Return False
            End If

            ' Private boxes for newly appended users are created only while auto-creation is still
            ' on and the auth mode is not server-based. CreateRegistBoxList works from the
            ' appended users and the device-side box list.
            If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then  'Ver4.0.1 iVecSel対応
                Dim noRegistBoxNoList = New ArrayList
                userBoxList = CAuthDataUtility.CreateRegistBoxList(userAppend, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, noRegistBoxNoList)
                If Not CreatePrivateBox(userBoxList, m_BoxNameToUserName) Then
                    LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If

            'Ver4.0.2 追記要望.txt No.1(1か月上限ユーザー制限無しの時、操作レベルが壊れる)対応⇒SVN972で修正
            IsModedOperation = isModifiedOperationLevel()
            ' The operation-level result is kept in IsModedOperation, which the address writes
            ' later in the same run consult; a failed write reports GET_OPTION.
            If IsModedOperation Then
                If Not WriteOperationLevelSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

        Finally
            ' Finally drops the list references and raises an empty status on every exit,
            ' including the early return after the package write.
            userListReg = Nothing
            userPublicReg = Nothing
            trackListReg = Nothing
            userBoxList = Nothing
            userListBioReg = Nothing
            userListBioDel = Nothing
            userListIcCardReg = Nothing
            userListIcCardDel = Nothing
            userListDel = Nothing
            trackListDel = Nothing
            userAppend = Nothing
            RaiseEvent NextDevice(String.Empty)
        End Try
        Return True

    End Function

#End Region

#Region "ユーザ トラック紐付け更新"
    ''' <summary>
    ''' ユーザのトラック紐付けを確認し、無効なトラックへの紐付けを解除する
    ''' </summary>
    ''' <param name="userList">ユーザリスト</param>
    ''' <param name="trackList">トラックリスト</param>
    ''' <remarks></remarks>
    Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
        ' Does nothing when either list is Nothing. Each user is matched by TrackName when that is
        ' a usable key, otherwise by numeric TrackID when that is both a usable key and a valid
        ' ID. If no track is found, or the found track has EditFlag Modified, both the name and
        ' the ID are cleared. Example: a user with only TrackID 7, where track 7 is being
        ' modified, loses both fields and is registered without a track.
        If Not userList Is Nothing Then
            If trackList Is Nothing Then
                Exit Sub
            End If
            Dim trackInfo As CTrackInfo
            Dim userInfo As CUserInfo = Nothing
            trackInfo = Nothing
            For nIdx As Integer = 0 To userList.Count - 1
                userInfo = userList.Item(nIdx)
                trackInfo = Nothing
                If isGoodKey(userInfo.AuthUserSetting.TrackName) Then
                    trackInfo = trackList.ItemByTrackName(userInfo.AuthUserSetting.TrackName)
                ElseIf isGoodKey(userInfo.AuthUserSetting.TrackID) AndAlso isGoodId(userInfo.AuthUserSetting.TrackID) Then
                    ' Convert.ToInt32 runs only after isGoodId has accepted the text.
                    trackInfo = trackList.ItemByTrackID(Convert.ToInt32(userInfo.AuthUserSetting.TrackID))
                End If
                If trackInfo Is Nothing OrElse trackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    userInfo.AuthUserSetting.TrackName = ""
                    userInfo.AuthUserSetting.TrackID = ""
                End If
            Next
        End If
    End Sub
#End Region

#Region "WriteAddressData"
    ''' <summary>
    ''' (B02)アドレス帳・フォルダ帳書込み処理
    ''' </summary>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Protected Function WriteAddressData() As Boolean
        ' While the device lock is held, the individual writes are made with the exclusive flag
        ' False; WriteAddressData_ActiveJobChk passes True instead.
        Dim bolWriteExclusive As Boolean = False

        'デバイスキャッシュ情報へ反映
        'アドレス取得（比較用）
        If Not GetAddressData() Then
            Return False
        End If

        'デバイスキャッシュ情報およびコンフィグレーションが同じかチェック
        'コンフィグレーションが異なっている場合、書込み中止
        'Ver4.0.2 追記要望.txt No.1(1か月上限ユーザー制限無しの時、操作レベルが壊れる)対応⇒SVN972で修正
        If Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
            ' Each of the three configuration sets (addresses, groups, program keys) must match
            ' the device's. A mismatch stops the write with DEVICE_CINFIG_CONFLICT, unless
            ' IsModedOperation is True, in which case it is accepted.
            If Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If
        'Ver4.0.2 追記要望.txt No.1(1か月上限ユーザー制限無しの時、操作レベルが壊れる)対応⇒SVN972で修正
        If Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
            If Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If
        'Ver4.0.2 追記要望.txt No.1(1か月上限ユーザー制限無しの時、操作レベルが壊れる)対応⇒SVN972で修正
        If Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
            If Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If

        Dim smimeAbbrListReg As CAbbrCollection
        Dim groupAbbrReg As CGroupAbbrCollection
        Dim smimeProgramListReg As CProgramKeyCollection
        Dim smimeRegAddList As Parameter.CSMimeSettingList = Nothing
        Dim smimeRegDelList As Parameter.CSMimeSettingList = Nothing

        Dim FileWriteCount As Integer
        '登録されているデータからアドレス・グループ・プログラムキーの登録リストを作成
        '登録リストからSmimeの登録・削除リストを作成
        smimeAbbrListReg = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
        ' Register lists for addresses, groups and program keys are built from the target and then
        ' split into S/MIME settings to add (new or changed) and to delete (dropped on the edited
        ' side).
        groupAbbrReg = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
        smimeProgramListReg = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
        getSetSmimeList(smimeAbbrListReg, smimeProgramListReg, smimeRegAddList, smimeRegDelList)

        'Ver.4.2.24 bNotIncludedInConfiguration = True : Boxが外れた設定は削除しない
        Dim userBoxLinkList1 As New Hashtable
        ' Public boxes needed by address entries and by program keys are collected separately.
        ' Each comes with a hashtable that links a box's index in the list to an entry number,
        ' which updateBoxId later uses to write the created BoxIDs back.
        Dim userBoxLinkList2 As New Hashtable
        Dim userBoxListReg1 As CUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(smimeAbbrListReg, userBoxLinkList1)
        Dim userBoxListReg2 As CUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(smimeProgramListReg, userBoxLinkList2)

        '削除リストを作成
        Dim addressDelete As CAbbrCollection = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
        ' Delete lists for addresses, groups and program keys come from the same comparison of
        ' target and device-side data.
        Dim groupAbbrDelete As CGroupAbbrCollection = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
        Dim programKeyDelete As CProgramKeyCollection = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

        'Ver.4.2.4 ADDRBK-L03-109
        'バイナリ出力数
        '単なる設定による限界ではなく、バイナリ出力数の制限を受けていた。
        'Ver.4.1 OM-129 無駄な再起動が掛かっているバグの修正
        FileWriteCount = Me.FileWriteCount
        ' Takes the package path when a hard disk is installed, FileWriteCount is not -1, and any
        ' of the six delete or register lists exceeds FileWriteCount. Example: FileWriteCount 500
        ' with 600 address entries to register selects the package, even if every other list is
        ' small.
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso FileWriteCount <> -1 _
            AndAlso (addressDelete.Count > FileWriteCount _
                OrElse groupAbbrDelete.Count > FileWriteCount _
                OrElse programKeyDelete.Count > FileWriteCount _
                OrElse smimeAbbrListReg.Count > FileWriteCount _
                OrElse groupAbbrReg.Count > FileWriteCount _
                OrElse smimeProgramListReg.Count > FileWriteCount) _
        Then
            'Ver.4.1 PNC-L03-101 20120307
            'パブリックボックスのロック掛けによる大量書込みの影響をケア
            If userBoxListReg1.Count > 0 Then
                ' Public boxes are created before the package so that their BoxIDs are written
                ' into the entries the package then registers.
                If CreatePublicBox(userBoxListReg1) = True Then     'BoxNameToUser
                    updateBoxId(smimeAbbrListReg, userBoxListReg1, userBoxLinkList1)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            If userBoxListReg2.Count > 0 Then
                If CreatePublicBox(userBoxListReg2) = True Then     'BoxNameToUser
                    updateBoxId(smimeProgramListReg, userBoxListReg2, userBoxLinkList2)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            'パッケージ書込み
            If WriteAddressDataByPackage(smimeAbbrListReg, smimeProgramListReg, bolWriteExclusive) = False Then
                Return False
            End If
            'Ver.4.1 OM-129 無駄な再起動が掛かっているバグの修正

            If isModifiedTsiSetting() AndAlso (Not WriteTsiSetting()) Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If isModifiedFaxSetting() Then
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.SET_PERMANENTFAX
                    Return False
                End If
            End If
            'Ver.4.2.2 AD-L03-109 DVC-007-2012 再起動を行わない
        Else
            'SMIME削除  
            If Not DeleteAbbrSmime(smimeRegDelList, bolWriteExclusive) Then
                ' Single-write order: S/MIME removals, program keys, groups and addresses are
                ' deleted first; public boxes are created; then addresses, groups and program keys
                ' are registered, TSI and fax are written, and new S/MIME settings come last,
                ' after the entries they belong to exist. The first failure stops the sequence.
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            'プログラムキー削除
            If Not DeleteProgramKey(programKeyDelete, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            'グループ削除
            If Not DeleteGroupAbbr(groupAbbrDelete, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            'アドレス削除 ※アドレス削除でのグループ連鎖削除を回避の為、アドレス削除は常に最後で実施する必要あり
            If Not DeleteAbbr(addressDelete, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If
            'パブリックBOX処理
            '強制認証化されていなくてボックスオーナーがパブリック
            'Ver4.1 PNC-L03-101 20120307 
            'パブリックボックスのロック掛けによる大量書込みの影響をケア
            If userBoxListReg1.Count > 0 Then
                ' Creating the public boxes before RegistAbbr puts the new BoxIDs into the entries
                ' before they are registered.
                If CreatePublicBox(userBoxListReg1) = True Then     'BoxNameToUser
                    updateBoxId(smimeAbbrListReg, userBoxListReg1, userBoxLinkList1)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            If userBoxListReg2.Count > 0 Then
                If CreatePublicBox(userBoxListReg2) = True Then     'BoxNameToUser
                    updateBoxId(smimeProgramListReg, userBoxListReg2, userBoxLinkList2)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            'アドレス登録
            If Not RegistAbbr(smimeAbbrListReg, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            'グループ登録
            If Not RegistGroupAbbr(groupAbbrReg, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            'プログラムキー登録
            If Not RegistProgramKey(smimeProgramListReg, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            '任意操作設定（ファックス-送信）
            If isModifiedTsiSetting() AndAlso (Not WriteTsiSetting()) Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            'ファックス・パラメータ設定
            If isModifiedFaxSetting() Then
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.SET_PERMANENTFAX
                    Return False
                End If
            End If

            'Smime登録
            If Not WriteAbbrSmime(smimeRegAddList, bolWriteExclusive) Then
                ' S/MIME registration failures report REGIST_PROGRAMKEY, as do the S/MIME deletion
                ' and the program page name steps.
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        ' Program page names and scan settings are written after either branch, each only when it
        ' has changed.
        If isModifiedProgramPageName() Then
            If Not WriteProgramPageName(bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        'スキャン設定
        If CheckScanSettingModified() = True Then                '差分有りの場合のみ書き込みを行う
            If WriteAbbrScanSetting() = False Then
                LastError = ESDKLIBERROR.REGIST_SCANSETTING
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True as soon as any of the four scan setting lists (subject, content, suffix,
    ''' prefix) differs between the edited and the device-side data; checkDeviceLockRequire uses the
    ''' same test to require a lock.
    ''' </summary>
    Private Function CheckScanSettingModified() As Boolean
        'Ver.4.0.2 ADDRBK-L03-106
        If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) Then
            Return True
        End If
        If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) Then
            Return True
        End If
        If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
            Return True
        End If
        If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
            Return True
        End If
        Return False
    End Function
#End Region

#Region "WriteAddressData_ActiveJobChk"
    ''' <summary>
    ''' (B02)アドレス帳・フォルダ帳書込み処理
    ''' </summary>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Protected Function WriteAddressData_ActiveJobChk() As Boolean
        ' Same flow as WriteAddressData, but with the exclusive flag True and without public-box
        ' creation or TSI, fax or scan writes. checkDeviceLockRequire sends public-box and scan
        ' changes through the locked WriteAddressData instead.
        Dim bolWriteExclusive As Boolean = True

        'デバイスキャッシュ情報へ反映
        'アドレス取得（比較用）
        If Not GetAddressData() Then
            Return False
        End If
        'デバイスキャッシュ情報およびコンフィグレーションが同じかチェック
        'コンフィグレーションが異なっている場合、書込み中止
        'Ver4.0.2 追記要望.txt No.1(1か月上限ユーザー制限無しの時、操作レベルが壊れる)対応⇒SVN972で修正
        If Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
            If Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If
        'Ver4.0.2 追記要望.txt No.1(1か月上限ユーザー制限無しの時、操作レベルが壊れる)対応⇒SVN972で修正
        If Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
            If Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If
        'Ver4.0.2 追記要望.txt No.1(1か月上限ユーザー制限無しの時、操作レベルが壊れる)対応⇒SVN972で修正
        If Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
            If Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If

        Dim smimeAbbrListReg As CAbbrCollection
        Dim groupAbbrReg As CGroupAbbrCollection
        Dim smimeProgramListReg As CProgramKeyCollection
        Dim smimeRegAddList As Parameter.CSMimeSettingList = Nothing
        Dim smimeRegDelList As Parameter.CSMimeSettingList = Nothing
        'Ver.4.1 OM-129 無駄な再起動が掛かっているバグの修正
        Dim FileWriteCount As Integer
        '登録されているデータからアドレス・グループ・プログラムキーの登録リストを作成
        '登録リストからSmimeの登録・削除リストを作成
        smimeAbbrListReg = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
        groupAbbrReg = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
        smimeProgramListReg = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
        getSetSmimeList(smimeAbbrListReg, smimeProgramListReg, smimeRegAddList, smimeRegDelList)

        'Ver.4.2.24 bNotIncludedInConfiguration = True : Boxが外れた設定は削除しない
        Dim userBoxLinkList1 As New Hashtable
        Dim userBoxLinkList2 As New Hashtable
        Dim userBoxListReg1 As CUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(smimeAbbrListReg, userBoxLinkList1)
        Dim userBoxListReg2 As CUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(smimeProgramListReg, userBoxLinkList2)

        '削除リストを作成
        Dim addressDelete As CAbbrCollection = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
        Dim groupAbbrDelete As CGroupAbbrCollection = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
        Dim programKeyDelete As CProgramKeyCollection = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)
        'Ver.4.1 OM-129 無駄な再起動が掛かっているバグの修正
        FileWriteCount = Me.FileWriteCount
        ' Same package threshold as the locked path, but this package carries the exclusive flag
        ' True.
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso FileWriteCount <> -1 _
            AndAlso (addressDelete.Count > FileWriteCount _
                OrElse groupAbbrDelete.Count > FileWriteCount _
                OrElse programKeyDelete.Count > FileWriteCount _
                OrElse smimeAbbrListReg.Count > FileWriteCount _
                OrElse groupAbbrReg.Count > FileWriteCount _
                OrElse smimeProgramListReg.Count > FileWriteCount) _
        Then
            'パッケージ書込み
            If WriteAddressDataByPackage(smimeAbbrListReg, smimeProgramListReg, bolWriteExclusive) = False Then
                Return False
            End If
            'Ver.4.2.2 AD-L03-109 DVC-007-2012 再起動を行わない
        Else
            'SMIME削除（個別アドレスリストで登録可能なSMIME中でプログラムキーで利用のないアドレスのSMIME）
            If Not DeleteAbbrSmime(smimeRegDelList, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            'プログラムキー削除
            If Not DeleteProgramKey(programKeyDelete, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            'グループ削除
            If Not DeleteGroupAbbr(groupAbbrDelete, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            'アドレス削除 ※アドレス削除でのグループ連鎖削除を回避の為、アドレス削除は常に最後で実施する必要あり
            If Not DeleteAbbr(addressDelete, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            'アドレス登録
            If Not RegistAbbr(smimeAbbrListReg, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            'グループ登録
            If Not RegistGroupAbbr(groupAbbrReg, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            'プログラムキー登録
            If Not RegistProgramKey(smimeProgramListReg, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            'Smime登録
            If Not WriteAbbrSmime(smimeRegAddList, bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        If isModifiedProgramPageName() Then
            If Not WriteProgramPageName(bolWriteExclusive) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If
        Return True
    End Function
#End Region

#Region "アドレス帳 ユーザボックス紐付け先更新"
    ''' <summary>
    ''' アドレス帳 ユーザボックス紐付け先更新
    ''' </summary>
    ''' <param name="list">アドレスリスト</param>
    ''' <param name="boxList">ボックスリスト</param>
    ''' <param name="linkList">アドレス・ボックス更新用ハッシュテーブル</param>
    ''' <remarks></remarks>
    Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
        ' Does nothing for a box list that is Nothing or empty. Each hashtable key is an index
        ' into boxList and its value an entry number, so for a link from 0 to 15 the BoxID of
        ' boxList(0) is written into the box mode of address entry 15. The keys must be Integers,
        ' and each number must be present in the list, because the lookup result is used directly.
        Dim boxLinkHashTable As New Hashtable
        If Not boxList Is Nothing Then
            If boxList.Count = 0 Then
                Exit Sub
            End If
            Dim item As CBoxInfo
            Dim abbr As CAbbr
            Dim abbrNo As String
            Dim hashNo As Integer
            For Each hashNo In linkList.Keys
                item = boxList(hashNo)
                abbrNo = Convert.ToString(linkList.Item(hashNo))
                abbr = list.ItemByAbbrNo(abbrNo)
                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = item.BoxID               'BoxId設定
            Next
        End If
    End Sub
#End Region

#Region "プログラムキー ユーザボックス紐付け先更新"
    ''' <summary>
    ''' プログラムキー ユーザボックス紐付け先更新
    ''' </summary>
    ''' <param name="list">プログラムキーリスト</param>
    ''' <param name="boxList">ボックスリスト</param>
    ''' <param name="linkList">プログラム,ボックス紐付け用ハッシュテーブル</param>
    ''' <remarks></remarks>
    Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
        ' Program-key counterpart of the method above: the hashtable value is a KeyNo, looked up
        ' with ItemByKeyNo.
        Dim boxLinkHashTable As New Hashtable
        If Not boxList Is Nothing Then
            If boxList.Count = 0 Then
                Exit Sub
            End If
            Dim item As CBoxInfo
            Dim key As CProgramKey
            Dim abbrKey As String
            Dim hashKey As Integer
            For Each hashKey In linkList.Keys
                item = boxList(hashKey)
                abbrKey = Convert.ToString(linkList.Item(hashKey))
                key = list.ItemByKeyNo(abbrKey)
                key.SendConfiguration.AddressInfo.BoxMode.BoxID = item.BoxID                '登録したBOXID
            Next
        End If
    End Sub
#End Region

#Region "SMIME変更分析処理"
    ''' <summary>
    ''' SMIME変更分析処理
    ''' </summary>
    ''' <param name="abbrList"></param>
    ''' <param name="pgrList"></param>
    ''' <param name="addList"></param>
    ''' <param name="delList"></param>
    ''' <remarks></remarks>
    Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef addList As Parameter.CSMimeSettingList, ByRef delList As Parameter.CSMimeSettingList)
        Dim smimeAddListByUser As New Parameter.CSMimeSettingList       'アドレスリストに関する登録リスト
        Dim smimeDelListByUser As New Parameter.CSMimeSettingList       'アドレスリストに関する削除リスト
        For nIdx As Integer = 0 To abbrList.Count - 1 Step 1
            ' The device-side entry is taken by position AbbrNo - 1, so that collection must hold
            ' entry n at index n-1. An edited entry with SmimeData "Exist" whose setting differs
            ' from the device's is added. An edited entry without it, whose device-side entry has
            ' it, puts the device's setting on the delete list. Example: entry 3 is edited to drop
            ' S/MIME while device index 2 still has it, so that device setting is queued for
            ' deletion.
            Dim srcAddress As Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(abbrList.Item(nIdx).AbbrNo - 1).SendConfiguration.AddressInfo
            If abbrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not srcAddress.SmimeSetting.Equals(abbrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting) Then
                    smimeAddListByUser.Add(abbrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If srcAddress.SmimeData = "Exist" Then
                    smimeDelListByUser.Add(srcAddress.SmimeSetting)
                End If
            End If
            srcAddress = Nothing
        Next
        'プログラムキーに関する登録リスト
        For nIdx As Integer = 0 To pgrList.Count - 1 Step 1
            ' Program keys follow the same rule, looked up by KeyNo - 1, and share the same add
            ' and delete lists.
            Dim srcAddress As Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(pgrList.Item(nIdx).KeyNo - 1).SendConfiguration.AddressInfo
            If pgrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not srcAddress.SmimeSetting.Equals(pgrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting) Then
                    smimeAddListByUser.Add(pgrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If srcAddress.SmimeData = "Exist" Then
                    smimeDelListByUser.Add(srcAddress.SmimeSetting)
                End If
            End If
            srcAddress = Nothing
        Next

        'Return値設定
        addList = smimeAddListByUser
        ' Newly created lists are always returned, empty when nothing changed, so callers never
        ' get Nothing back from here.
        delList = smimeDelListByUser
    End Sub

    ''' <summary>
    ''' Address-only half of getSetSmimeList, used by the package path, which removes and adds
    ''' address and program-key S/MIME settings in separate package steps.
    ''' </summary>
    Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, ByRef addList As Parameter.CSMimeSettingList, ByRef delList As Parameter.CSMimeSettingList)
        Dim smimeAddListByUser As New Parameter.CSMimeSettingList       'アドレスリストに関する登録リスト
        Dim smimeDelListByUser As New Parameter.CSMimeSettingList       'アドレスリストに関する削除リスト
        '個別アドレスリストに関する登録リスト
        For nIdx As Integer = 0 To abbrList.Count - 1 Step 1
            Dim srcAddress As Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(abbrList.Item(nIdx).AbbrNo - 1).SendConfiguration.AddressInfo
            If abbrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not srcAddress.SmimeSetting.Equals(abbrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting) Then
                    smimeAddListByUser.Add(abbrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If srcAddress.SmimeData = "Exist" Then
                    smimeDelListByUser.Add(srcAddress.SmimeSetting)
                End If
            End If
            srcAddress = Nothing
        Next
        'Return値設定
        addList = smimeAddListByUser
        delList = smimeDelListByUser
    End Sub

    ''' <summary>
    ''' Program-key half; its results feed DeleteProgramKeySmimeByPackage and
    ''' WriteProgramKeySmimeByPackage.
    ''' </summary>
    Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, ByRef addList As Parameter.CSMimeSettingList, ByRef delList As Parameter.CSMimeSettingList)
        Dim smimeAddListByUser As New Parameter.CSMimeSettingList       'プログラムキーに関する登録リスト
        Dim smimeDelListByUser As New Parameter.CSMimeSettingList       'プログラムキーに関する削除リスト
        'プログラムキーに関する登録リスト
        For nIdx As Integer = 0 To pgrList.Count - 1 Step 1
            Dim srcAddress As Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(pgrList.Item(nIdx).KeyNo - 1).SendConfiguration.AddressInfo
            If pgrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not srcAddress.SmimeSetting.Equals(pgrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting) Then
                    smimeAddListByUser.Add(pgrList.Item(nIdx).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If srcAddress.SmimeData = "Exist" Then
                    smimeDelListByUser.Add(srcAddress.SmimeSetting)
                End If
            End If
            srcAddress = Nothing
        Next

        'Return値設定
        addList = smimeAddListByUser
        delList = smimeDelListByUser
    End Sub

    Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef delList As Parameter.CSMimeSettingList)

    End Sub
#End Region

#Region "パブリック設定に変更するユーザーボックスを、パブリック設定に変更する。"
    ''' <summary>
    ''' パブリック設定に変更するユーザーボックスを、パブリック設定に変更する。
    ''' </summary>
    ''' <param name="oUserBoxList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        ' Sends one owner-change request for each box whose attribute is Private, making Public
        ' the new owner; boxes with other attributes are skipped. Returns True when no request
        ' fails, including when no box is Private. It stops at the first request that is not
        ' acknowledged, stores that fault and returns False; an exception also yields False.
        Dim myReqPostResultBod As String
        Dim myReqPostBod As String
        Dim loopcount As Integer = 0
        Dim maxloopcount As Integer = 1000

        ChangeBoxTypeToPublic = True

        Dim myBox As CBoxInfo
        Dim ownerUserType As String
        ' The status text reads: message, total, slash, position, slash, total. With 4 boxes, the
        ' first Private box at index 0 shows the message followed by 4/1/4.
        Dim myText1 As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
        Dim myText2 As String = "/" & oUserBoxList.Count
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                myBox = oUserBoxList.Item(i)
                If myBox.ComInf.BoxAttribute.Attribute = "Private" Then
                    RaiseEvent NextDevice(myText1 & (i + 1) & myText2)

                    ownerUserType = "1"
                    ' The request carries the session's m_AuthKey and m_LockKey together with the
                    ' box's BoxID; ownerUserType fills the TrackID element.
                    myReqPostBod = String.Format("<AppReqChangeUserBoxOwner>" _
                        & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                        & "<LockKey>{1}</LockKey>" _
                        & "<NewOwnerInfo>" _
                        & "<UserType>Public</UserType>" _
                        & "<UserName>Public</UserName>" _
                        & "<ServerIndex>1</ServerIndex>" _
                        & "<TrackID>{2}</TrackID>" _
                        & "</NewOwnerInfo>" _
                        & "<BoxInfo><BoxID>{3}</BoxID></BoxInfo>" _
                        & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, ownerUserType, myBox.BoxID)


                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", myReqPostBod)
                    ' The request and the reply are both written to the XML log; loopcount and
                    ' maxloopcount (1000) are handed to m_Req.Request with the message name and
                    ' the body.
                    myReqPostResultBod = m_Req.Request("AppReqChangeUserBoxOwner", loopcount, maxloopcount, myReqPostBod)
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", myReqPostResultBod)

                    '## 戻り値解析
                    ' 書込み先装置へのデータ送信結果を確認
                    ' 書込み失敗の場合、リカバリー処理を行わない
                    m_Response = myReqPostResultBod
                    ' m_Response keeps the raw reply. When the reply is not an acknowledgement,
                    ' the fault is parsed into m_Fault, which LastSdkErrorInfo and
                    ' LastOpenAPIErrorDetail then expose.
                    If CMessageUtility.IsAck(myReqPostResultBod, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(myReqPostResultBod, m_MessageNamespace)

                        ChangeBoxTypeToPublic = False
                        log("ChangeBoxTypeToPublic", False, myBox.BoxID, "Public")
                        Exit For
                    Else
                        log("ChangeBoxTypeToPublic", True, myBox.BoxID, "Public")
                    End If
                End If
            Next
        Catch ex As Exception
            ChangeBoxTypeToPublic = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try
    End Function
#End Region

#Region "NextDevice"
    ''' <summary>次のデバイスの処理です</summary>
    ''' <param name="sStatus">状態コード</param>
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Relay used by the reflection hookup in WriteDeviceInfo; it must stay Public and keep a
    ''' single String parameter to match.
    ''' </summary>
    Public Sub OnNextDevice(ByVal sStatus As String)
        RaiseEvent NextDevice(sStatus)
    End Sub
#End Region

#Region "DevRptSetPackageDataStatusコールバック処理"
    ''' <summary>パッケージ書込み結果</summary>
    Private m_PackageWriteResult As Boolean = False
    ''' <summary>DevRptSetPackageDataStatus受信なしカウントダウン</summary>
    Private m_CountDownValue As Integer
    ''' <summary>
    ''' Target and executed counts per item type; DevRptCallBack derives each executed count as the
    ''' target minus the errors reported for that item.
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

    ''' <summary>
    ''' DevRptSetPackageDataResultコールバック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevRequest.DevReqCallbackArg)
        ' Handles both package notifications registered by the package writers. Its effects reach
        ' the waiting loop only through fields: m_PackageWriteResult (ANDed with each result),
        ' m_ReceivedRptCallback (set by the final result) and m_CountDownValue (reset by each
        ' status message).
        Const blnSuccess As Boolean = True
        Dim myRptSetPackage As New Utility.Message.CDevRptSetPackageDataResult
        Dim devRptSetStatus As New Utility.Message.CDevRptSetPackageDataStatus
        Dim blnResult As Boolean = False
        Dim errorCount As Integer
        Dim msgHead As String = ""
        Dim myRptSetPackageAbbr As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageAbbrSmime As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageBioUser As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageIcUser As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageGroupAbbr As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageProgramKey As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageProgramSmime As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageTrack As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageUser As Utility.Message.CSetErrorInfo
        Dim myRptSetPhotoData As Utility.Message.CSetErrorInfo
        Dim myRptSetPackageUserBox As Utility.Message.CSetErrorInfo
        Try
            '処理対象のデバイスドライバからの通知なのか判定する
            If e.DeviceInfo.IPAddress.Equals(toIpAddress(m_DeviceManagementInfo.HostAddress)) Then
                If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                    myRptSetPackage = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                    '全て処理完了の場合
                    If myRptSetPackage.FileID = FILEID_LAST Then
                        If myRptSetPackage.ResultInfo.Result = Utility.Message.CResultInfo.ResultEnum.Success Then
                            m_PackageWriteResult = m_PackageWriteResult And blnSuccess
                        Else
                            m_PackageWriteResult = False
                        End If
                        m_ReceivedRptCallback = True
                    Else
                        If myRptSetPackage.ResultInfo.Result = Utility.Message.CResultInfo.ResultEnum.Success Then
                            msgHead = "I"
                            blnResult = True
                        Else
                            msgHead = "E"
                            blnResult = False
                        End If
                        ' Intermediate results are folded in as well, so one failed item makes the
                        ' whole package False even when the final message reports success.
                        m_PackageWriteResult = m_PackageWriteResult And blnResult
                        '書込み完了処理の場合
                        Select Case myRptSetPackage.RequestItem
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Abbr                            '[Ver.4.1OM-012-2011]
                                log("SetPackageDataResult", blnResult, GetMessageResource("Abbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageAbbr In myRptSetPackage.ResultInfo.SetErrorList
                                        ' Errors that the helper can record on the edited address
                                        ' entries are subtracted from the count. Example: 200
                                        ' targets with 5 errors, 2 of them recorded, gives
                                        ' errorCount 3 and an executed count of 197; the other 3
                                        ' are written to the report log.
                                        If CMessageUtility.SetWriteFailedStatusForAbbrForPackage(m_targetDevice.DeviceData.Address.AbbrCollection, myRptSetPackageAbbr) = True Then
                                            errorCount -= 1
                                        Else
                                            ' String.Format receives the item ID as {0} and the
                                            ' error code as the appended ({1}).
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})" _
                                                                 , myRptSetPackageAbbr.ID _
                                                                 , myRptSetPackageAbbr.SetErrorCode _
                                                                 ), False)
                                        End If
                                    Next
                                End If

                                m_nAbbrExecutedCount = m_nAbbrTargetCount - errorCount

                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                log("SetPackageDataResult", blnResult, GetMessageResource("AbbrSmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageAbbrSmime In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("WriteAbbrSmime") & "({1})" _
                                                             , myRptSetPackageAbbrSmime.ID _
                                                             , myRptSetPackageAbbrSmime.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageBioUser In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})" _
                                                             , myRptSetPackageBioUser.ID _
                                                             , myRptSetPackageBioUser.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageIcUser In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})" _
                                                             , myRptSetPackageIcUser.ID _
                                                             , myRptSetPackageIcUser.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                log("SetPackageDataResult", blnResult, GetMessageResource("GroupAbbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageGroupAbbr In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistGroupAbbr") & "({1})" _
                                                             , myRptSetPackageGroupAbbr.ID _
                                                             , myRptSetPackageGroupAbbr.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                                m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - errorCount
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                log("SetPackageDataResult", blnResult, GetMessageResource("ProgramKey"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageProgramKey In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistProgramKey") & "({1})" _
                                                             , myRptSetPackageProgramKey.ID _
                                                             , myRptSetPackageProgramKey.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                                m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - errorCount
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                log("SetPackageDataResult", blnResult, GetMessageResource("ProgramKeySmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageProgramSmime In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("WriteProgramKeySmime") & "({1})" _
                                                             , myRptSetPackageProgramSmime.ID _
                                                             , myRptSetPackageProgramSmime.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Track
                                log("SetPackageDataResult", blnResult, GetMessageResource("TrackSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageTrack In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistTrackSetting") & "({1})" _
                                                             , myRptSetPackageTrack.ID _
                                                             , myRptSetPackageTrack.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                                m_nTrackExecutedCount = m_nTrackTargetCount - errorCount
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageUser In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistUserAuthSetting") & "({1})" _
                                                             , myRptSetPackageUser.ID _
                                                             , myRptSetPackageUser.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                                m_nUserExecutedCount = m_nUserTargetCount - errorCount
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Photo          'Ver4.1OM-005
                                log("SetPackageDataResult", blnResult, GetMessageResource("Photo"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPhotoData In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})" _
                                                             , myRptSetPhotoData.ID _
                                                             , myRptSetPhotoData.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                                ' Photo and user-box errors are subtracted from the address target
                                ' count, not from an executed count.
                                m_nAbbrTargetCount = m_nAbbrTargetCount - errorCount
                            Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserBox        '[Ver.4.1OM-012-2011]
                                log("SetPackageDataResult", blnResult, GetMessageResource("UserBox"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox")))
                                If myRptSetPackage.ResultInfo.SetErrorList Is Nothing Then
                                    errorCount = 0
                                Else
                                    errorCount = myRptSetPackage.ResultInfo.SetErrorList.Length
                                    '書込み失敗集計
                                    For Each myRptSetPackageUserBox In myRptSetPackage.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("CreatePrivateBox") & "({1})" _
                                                             , myRptSetPackageUserBox.ID _
                                                             , myRptSetPackageUserBox.SetErrorCode _
                                                             ), False)
                                    Next
                                End If
                                m_nAbbrTargetCount = m_nAbbrTargetCount - errorCount
                        End Select
                    End If
                ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                    ' Errors while parsing or formatting a status message are ignored, yet the
                    ' countdown below is still reset, so any status from the device keeps the wait
                    ' alive.
                    Try
                        devRptSetStatus = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

                        ' A status message names a FileID and a current item. The action key
                        ' stored for that FileID in m_HashTableFileID selects the message text,
                        ' checked in the fixed order below with the first match winning, and the
                        ' entry for CurrentID supplies the item shown.
                        If Not devRptSetStatus Is Nothing Then
                            If m_HashTableFileID.ContainsKey(devRptSetStatus.FileID) Then
                                Dim listFileData As Hashtable = m_HashTableFileID.Item(devRptSetStatus.FileID)
                                Dim listActionType As Hashtable
                                '登録・更新・削除の各処理のステータスメッセージを設定する
                                'トラック情報削除処理
                                If listFileData.ContainsKey("DeleteTrackMsg") Then
                                    listActionType = listFileData.Item("DeleteTrackMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("DeleteTrackStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                ElseIf listFileData.ContainsKey("SetTrackSettingAppendMsg") Then
                                    'トラック情報登録処理
                                    listActionType = listFileData.Item("SetTrackSettingAppendMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetTrackStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'ユーザ情報削除処理
                                ElseIf listFileData.ContainsKey("DeleteUserAuthSettingMsg") Then
                                    listActionType = listFileData.Item("DeleteUserAuthSettingMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("DeleteUserStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'ユーザ情報登録処理
                                ElseIf listFileData.ContainsKey("RegistUserAuthSettingMsg") Then
                                    listActionType = listFileData.Item("RegistUserAuthSettingMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetUserStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    '個別ボックス作成処理
                                ElseIf listFileData.ContainsKey("CreateUserBoxMsg") Then
                                    listActionType = listFileData.Item("CreateUserBoxMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("CreateUserBoxStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    '認証データ設定処理
                                ElseIf listFileData.ContainsKey("SetUserAuthDataMsg") Then
                                    listActionType = listFileData.Item("SetUserAuthDataMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetUserAuthDataStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    '認証データ削除処理
                                ElseIf listFileData.ContainsKey("DeleteUserAuthDataMsg") Then
                                    listActionType = listFileData.Item("DeleteUserAuthDataMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("DeleteUserAuthDataStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'Smime設定処理
                                ElseIf listFileData.ContainsKey("SetSMimeMsg") Then
                                    listActionType = listFileData.Item("SetSMimeMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetSMimeStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'Smime削除処理
                                ElseIf listFileData.ContainsKey("DeleteSMimeMsg") Then
                                    listActionType = listFileData.Item("DeleteSMimeMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("DeleteSMimeStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    '画像追加処理
                                ElseIf listFileData.ContainsKey("SetPhotoDataMsg") Then
                                    listActionType = listFileData.Item("SetPhotoDataMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetPhotoDataStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    '個別登録処理
                                ElseIf listFileData.ContainsKey("SetAbbrMsg") Then
                                    listActionType = listFileData.Item("SetAbbrMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetAbbrStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    '個別削除処理
                                ElseIf listFileData.ContainsKey("DeleteAbbrMsg") Then
                                    listActionType = listFileData.Item("DeleteAbbrMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("DeleteAbbrStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'グループ登録処理
                                ElseIf listFileData.ContainsKey("SetGroupAbbrMsg") Then
                                    listActionType = listFileData.Item("SetGroupAbbrMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetGroupAbbrStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'グループ削除処理
                                ElseIf listFileData.ContainsKey("DeleteGroupAbbrMsg") Then
                                    listActionType = listFileData.Item("DeleteGroupAbbrMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("DeleteGroupAbbrStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'プログラムキー削除処理
                                ElseIf listFileData.ContainsKey("DeleteProgramKeyMsg") Then
                                    listActionType = listFileData.Item("DeleteProgramKeyMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("DeleteProgramKeyStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                    'プログラムキー登録処理
                                ElseIf listFileData.ContainsKey("SetProgramKeyMsg") Then
                                    listActionType = listFileData.Item("SetProgramKeyMsg")
                                    RaiseEvent NextDevice( _
                                        String.Format( _
                                            GetMessageResource("SetProgramKeyStatusMsg") _
                                            , listActionType.Item(devRptSetStatus.CurrentID).ToString() _
                                        ) _
                                    )
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        '想定外デバイス
                    End Try
                    'カウントを停止する
                    m_CountDownValue = Convert.ToInt32(50.0)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "WriteAddressDataByPackage"
    ''' <summary>
    ''' パッケージ書込み機能を起動し、Addressデータを書込む。
    ''' </summary>
    ''' <param name="oRegistAbbrList">登録用アドレスデータ格納リスト.</param>
    ''' <param name="oRegistProgramList">登録用プログラムキーデータ格納リスト.</param>
    ''' <param name="bActiveJobChk"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection _
                                                 , ByVal oRegistProgramList As CProgramKeyCollection _
                                                 , ByVal bActiveJobChk As Boolean _
                                                 ) As Boolean
        ' Queues the address package in a fixed order, starts it and waits for the final report.
        ' Returns m_PackageWriteResult, which is False on timeout or when any item fails. A
        ' failing queue step returns False with LastError set, and an exception returns False.
        Dim myDevice As DataModels.DeviceNetDescription = Nothing
        Try
            'パッケージ書き込み完了フラグリセット
            m_HashTableFileID = New Hashtable()


            '{Ver3.01-002}
            '同一メッセージ内に同時整合させることは出来ない
            '①個別アドレスのSMIME削除
            '②SMIMEデータ削除したアドレスの削除
            '③後段で使用されていない※_データを削除
            '④ユーザIDとボックスの紐付け削除(プログラムキー絡み)
            '登録（-_登録後にSMIME設定を行う）
            Dim smimeRegDelList As Parameter.CSMimeSettingList
            ' smimeDelAddList and smimeDelDelList receive the program-key S/MIME additions and
            ' deletions; the other two receive the address ones.
            Dim smimeRegAddList As Parameter.CSMimeSettingList
            Dim smimeDelDelList As Parameter.CSMimeSettingList
            Dim smimeDelAddList As Parameter.CSMimeSettingList

            smimeRegAddList = Nothing
            smimeDelAddList = Nothing
            smimeRegDelList = Nothing
            smimeDelDelList = Nothing
            getSetAbbrSmimeListForPackage(oRegistAbbrList, smimeRegAddList, smimeRegDelList)
            getSetProgramSmimeListForPackage(oRegistProgramList, smimeDelAddList, smimeDelDelList)
            ' updateForVersion adjusts the edited entries for m_OapVersion before any of them are
            ' queued.
            updateForVersion()
            ' File IDs restart at 0 for each package.
            m_FileID = 0
            myDevice = New DataModels.DeviceNetDescription()
            myDevice.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)

            'パッケージ書き込み完了フラグ
            m_ReceivedRptCallback = False

            'タイムアウト及びインスタンス設定
            m_DevReqManager = DevRequest.DevReqManagerFactory.CreateInstance()
            ' CALLBACK_TIMEOUT is in seconds; 600 × 1000 gives the 600000 milliseconds the manager
            ' is given.
            m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
            ' The callback port follows the request channel: the SSL port when m_Req uses SSL, the
            ' plain port otherwise. The same port is used to remove the callbacks in Finally.
            If m_Req.UseSSL Then
                m_DevReqManager.IsSSL = True
                m_CurrentCallbackPort = m_CallBackPortSsl
            Else
                m_DevReqManager.IsSSL = False
                m_CurrentCallbackPort = m_CallBackPort
            End If

            ' The certificate file path is built under the user's local application data folder.
            Dim myModelName As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim myModelFolder As String

            myModelFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            myModelFolder = myModelFolder & myModelName
            m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", myModelFolder)

            'OpenAPICallback処理呼出し
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRequest.DevRptHandler(AddressOf DevRptCallBack), myDevice, m_CurrentCallbackPort)
            ' Both notifications go to DevRptCallBack and are registered before the package is
            ' started.
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRequest.DevRptHandler(AddressOf DevRptCallBack), myDevice, m_CurrentCallbackPort)

            '{Ver3.01-002}
            'プログラム関連の整合
            'プログラムキーのSMIME削除
            If Not DeleteProgramKeySmimeByPackage(smimeDelDelList, bActiveJobChk) Then
                ' Queue order: program-key S/MIME removal, address S/MIME removal, then
                ' program-key, group and address deletions, then address, group and program-key
                ' registration, then address and program-key S/MIME additions.
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            '複数座帳に関する書込み処理- (B02)アドレス帳データ書込み
            'SMIME削除
            If Not DeleteAbbrSmimeByPackage(smimeRegDelList, bActiveJobChk) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            'プログラムキー削除
            If Not DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, bActiveJobChk) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            'グループ削除
            If Not DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, bActiveJobChk) Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            'アドレス削除
            If Not DeleteAbbrByPackage(m_nAbbrExecutedCount, bActiveJobChk) Then   'デバイス上設定の無いSMIME削除を含む
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            'アドレス登録
            If Not WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, bActiveJobChk) Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            'グループ登録
            If Not WriteGroupAbbrByPackage(bActiveJobChk) Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            'プログラムキー登録
            If Not WriteProgramKeyByPackage(oRegistProgramList, bActiveJobChk) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            'SMIME登録
            If Not WriteAbbrSmimeByPackage(smimeRegAddList, bActiveJobChk) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            'SMIME登録
            If Not WriteProgramKeySmimeByPackage(smimeDelAddList, bActiveJobChk) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            ' Set True before starting, so the callback's AND operations can only lower it.
            m_PackageWriteResult = True
            WriteStartByPackage(bActiveJobChk)
            Dim index As Integer
            ' Each pass sleeps 3 seconds, so 7200 passes cap the wait at 21600 seconds (6 hours).
            ' A countdown of 50 passes without a status message, about 150 seconds, marks the
            ' package as failed.
            Dim MaxCount As Integer = 7200
            m_CountDownValue = Convert.ToInt32(50.0)

            For index = 1 To MaxCount Step 1
                '書込み完了or失敗確認
                If m_ReceivedRptCallback Then
                    Exit For
                End If
                '進捗イベント発生
                RaiseProgressEvent(m_ProgressValue)
                'DevRptSetPackageDataStatus受信なしカウントダウン処理
                m_CountDownValue -= 1
                If m_CountDownValue <= 0 Then
                    m_PackageWriteResult = False
                    Exit For
                End If
                Thread.Sleep(3000)
            Next index
            Return m_PackageWriteResult

        Catch ex As Exception
            '例外発生時は処理を中断して戻り値にはFalseを返す
            '書き込み完了処理等は例外時も実施する

            Return False
        Finally
            ' The callbacks are removed on every exit, with errors ignored, and the manager
            ' reference is dropped so the next package creates a fresh one.
            Try
                If Not m_DevReqManager Is Nothing Then
                    Try
                        '書込み完了コールバック処理削除
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", myDevice, m_CurrentCallbackPort)
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", myDevice, m_CurrentCallbackPort)
                    Catch ex As Exception
                        '処理を続行する
                    End Try
                End If
            Catch ex As Exception
                '処理を続行する
            End Try

            '書込み完了コールバックを破棄する
            m_DevReqManager = Nothing

        End Try
    End Function
#End Region

#Region "8.2.5.06, 8.2.5.20以降 整合性保障"
    ''' <summary>
    ''' 装置差分を吸収します.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateForVersion()
        ' Prepares the edited address data for the device. Each entry and the groups are converted
        ' for m_OapVersion, fax address and fax group numbers are collected, and program keys are
        ' then converted using those lists, so the address and group passes must finish first.
        ' When the device's Ifax maximum resolution is not UltraSuperFine, every Ifax address and
        ' program key has its 600×600 capability set to false.
        Dim blnInitialized As Boolean = True
        Dim resol600Flag As Boolean

        '(B02)アドレス帳項目変換
        'Ifax解像度 [詳細解像度(400dpi)]-> [超高精細]崩れ対応 No.1
        If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
            resol600Flag = True
        End If

        'Ifax解像度 [詳細解像度(400dpi)]-> [超高精細]崩れ対応 No.2
        Dim abbrNoList As New Specialized.StringCollection
        Dim groupNoList As New Specialized.StringCollection

        For Each abr As CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
            CVersionConvertUtility.UpdateAbbr(abr, m_OapVersion)
            If CVersionConvertUtility.IsFaxAddress(abr) Then
                ' Numbers go into the list as the text of their integer value.
                abbrNoList.Add(Convert.ToInt32(abr.AbbrNo).ToString)
            End If
            'Ifax解像度 [詳細解像度(400dpi)]-> [超高精細]崩れ対応 No.3
            If Not resol600Flag AndAlso "Ifax".Equals(abr.SendConfiguration.AddressInfo.SendMode) Then
                abr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
            End If
        Next

        CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection, m_targetDevice.DeviceData.Address.AbbrCollection, m_OapVersion)

        For Each grp As CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
            ' Only groups whose SendGroup is Fax are collected.
            If grp.SendGroup = "Fax" Then
                groupNoList.Add(Convert.ToInt32(grp.GroupAbbrNo).ToString)
            End If
        Next

        For Each key As CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
            CVersionConvertUtility.UpdateProgramKey(key, abbrNoList, groupNoList, m_OapVersion, blnInitialized)
            'Ifax解像度 [詳細解像度(400dpi)]-> [超高精細]崩れ対応 No.4
            If Not resol600Flag AndAlso "Ifax".Equals(key.SendConfiguration.AddressInfo.SendMode) Then
                key.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
            End If
        Next

    End Sub
#End Region

#Region "WriteAuthDataByPackage"
    ''' <summary>
    ''' パッケージ書込み機能を起動し、UserAuthデータを書込む。
    ''' </summary>
    ''' <param name="bolIsBioMetric">生体認証利用状況.</param>
    ''' <param name="bolIsIcCard">ICカード認証利用状況.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean _
                                              , ByVal bolIsIcCard As Boolean _
                                              ) As Boolean
        ' Runs the conflict checks of WriteAuthData again and registers the package callbacks. It
        ' then writes the permanent authentication setting and the public user directly, queues
        ' track, user, auth-data and private-box changes, starts the package and waits. Counter
        ' clears and the operation-level write happen only after the wait has ended with the final
        ' report.
        Dim nTrackCount As Integer
        Dim nUserCount As Integer
        Dim blPublicCheck As Boolean
        Dim myDevice As DataModels.DeviceNetDescription = Nothing

        ' These checks are the same as in WriteAuthData and run again here before any callback is
        ' registered.
        If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None _
            OrElse m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None _
            Then
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If

        blPublicCheck = True
        If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then  'Ver4.0.1 iVecSel対応
            blPublicCheck = False
        End If

        Dim userListBioReg As CUserInfoCollection = Nothing
        Dim userListBioDel As CUserInfoCollection = Nothing
        Dim userListIcCardReg As CUserInfoCollection = Nothing
        Dim userListIcCardDel As CUserInfoCollection = Nothing
        Dim userListReg As CUserInfoCollection
        Dim userPublicReg As CUserInfo
        Dim trackListReg As CTrackInfoCollection
        Dim userAppend As CUserInfoCollection
        Dim userListDel As CUserInfoCollection
        Dim trackListDel As CTrackInfoCollection
        Dim userBoxList As CUserBoxList
        Try
            m_FileID = 0
            'パッケージ書き込み完了フラグリセット
            m_HashTableFileID = New Hashtable()
            myDevice = New DataModels.DeviceNetDescription()
            myDevice.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)

            'パッケージ書き込み完了フラグ
            m_ReceivedRptCallback = False

            'タイムアウト及びインスタンス設定
            m_DevReqManager = DevRequest.DevReqManagerFactory.CreateInstance()
            m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
            If m_Req.UseSSL Then
                m_DevReqManager.IsSSL = True
                m_CurrentCallbackPort = m_CallBackPortSsl
            Else
                m_DevReqManager.IsSSL = False
                m_CurrentCallbackPort = m_CallBackPort
            End If

            Dim myModelName As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim myModelFolder As String

            myModelFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            myModelFolder = myModelFolder & myModelName
            m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", myModelFolder)

            'OpenAPICallback処理呼出し
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRequest.DevRptHandler(AddressOf DevRptCallBack), myDevice, m_CurrentCallbackPort)
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRequest.DevRptHandler(AddressOf DevRptCallBack), myDevice, m_CurrentCallbackPort)

            ' The ForPackage builders supply the lists used here, in place of those WriteAuthData
            ' used for its size test.
            userListReg = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice)
            userPublicReg = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
            trackListReg = CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)
            userAppend = CAuthDataUtility.CreateAppendUserList(m_targetDevice)

            If bolIsBioMetric Then
                'Au102(ベイン)指静脈認証
                userListBioReg = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
                userListBioDel = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
            End If
            If bolIsIcCard Then
                'icカード認証時
                userListIcCardReg = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
                userListIcCardDel = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userListReg)
            End If

            'Ver.4.1OM-001-2011
            userListReg.Clear()
            userListReg = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)
            userListDel = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
            trackListDel = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

            '簡易認証セキュリティポリシー設定
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Modified Then
                If Not WriteDevicePermanentSetting_Authentication() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

            'パブリック設定  
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' A failure sets LastError and stops the package with False.
                If Not WritePublicUser() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            'No.1277 SVN.N 対応
            If Not DeleteTrackByPackage(trackListDel, nTrackCount, 0) Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                'ユーザエラー設定無し
                Return False
            End If


            'Ver.4.2.4 OM-L05-104
            'トラックID登録・更新
            'トラック管理の設定がある場合、追加・更新を行う
            'No.1277 SVN.N 対応
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Queue order: track deletions, track writes (only with track management on), user
                ' deletions, then user writes and auth data (only with user authentication on).
                If Not WriteTrackByPackage(trackListReg, nTrackCount, 0) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
            End If

            'ユーザ削除
            'No.1277 SVN.N 対応
            If Not DeleteUserByPackage(userListDel, nUserCount, 0) Then
                LastError = ESDKLIBERROR.DELETE_USER
                'ユーザエラー設定無し
                Return False
            End If
            'ユーザ登録・更新
            'ユーザ管理の設定がある場合、追加・更新を行う

            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                '機器のトラック設定がOFFの場合、トラック関連情報はリセットする
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    updateLinkTrackID(userListReg, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If
                'ユーザ設定登録
                'No.1277 SVN.N 対応
                If Not WriteUserByPackage(userListReg, nUserCount, 0) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                If bolIsBioMetric Then
                    CAuthDataUtility.UpdateAuthNo(userListReg, userListBioReg)
                End If
                If bolIsIcCard Then
                    CAuthDataUtility.UpdateAuthNo(userListReg, userListIcCardReg)
                End If

                'ユーザ認証データ設定  生体データ・IC カードデータは認証データを削除→認証データ設定の後に行う
                If bolIsBioMetric Then
                    If Not DeleteUserAuthDataByPackage(userListBioDel) Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not WriteUserAuthDataByPackage(userListBioReg) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                If bolIsIcCard Then
                    If Not DeleteUserAuthDataByPackage(userListIcCardDel) Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not WriteUserAuthDataByPackage(userListIcCardReg) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If

            'Ver3.01-016
            If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then  'Ver4.0.1 iVecSel対応
                Dim noRegistBoxNoList = New ArrayList
                userBoxList = CAuthDataUtility.CreateRegistBoxList(userAppend, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, noRegistBoxNoList)
                '個人ボックスを作成する

                'Ver4.1 OM-005
                'パブリックボックスのロック掛けによる大量書込みの影響をケア
                If CreateUserPrivateBoxByPackage(userBoxList, m_BoxNameToUserName) = False Then
                    LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If

            '{Ver3.01-002}
            'パッケージ書き込み完了処理を起動
            m_PackageWriteResult = True
            ' The authentication package is always started with the exclusive flag False.
            WriteStartByPackage(False)

            Dim index As Integer
            Dim MaxCount As Integer = 7200
            ' isTimeOver separates a silent device from a reported failure. A timeout returns
            ' False at once, while a failed final report still goes on to the counter clears and
            ' returns False at the end through m_PackageWriteResult.
            Dim isTimeOver As Boolean
            m_CountDownValue = Convert.ToInt32(50.0)

            For index = 1 To MaxCount Step 1
                '書込み完了or失敗確認
                If m_ReceivedRptCallback Then
                    Exit For
                End If
                '進捗イベント発生
                RaiseProgressEvent(m_ProgressValue)
                'DevRptSetPackageDataStatus受信なしカウントダウン処理
                m_CountDownValue -= 1
                If m_CountDownValue <= 0 Then
                    isTimeOver = True
                    Exit For
                End If
                Thread.Sleep(3000)
            Next index

            If isTimeOver Then
                Return False
            End If

            'トラックカウンタークリア
            'Ver 4.1.561.107.0
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Counters are cleared with single requests after the package, for tracks and for
                ' users only when their management is on.
                If Not ClearTrackCounter(trackListReg) Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If

            'No.1277 SVN.N 反映
            'ユーザカウンタクリア
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not ClearUserCounter(userListReg) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If
            End If

            'Ver.4.1OM-012-2011
            IsModedOperation = isModifiedOperationLevel()
            If IsModedOperation Then
                ' As in WriteAuthData, the operation-level result is kept in IsModedOperation for
                ' the address writes that follow.
                If Not WriteOperationLevelSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

        Finally
            ' Finally clears the lists, raises an empty status and removes the callbacks on every
            ' exit, including the early returns and a timeout.
            userListReg = Nothing
            userPublicReg = Nothing
            trackListReg = Nothing
            userBoxList = Nothing
            userListBioReg = Nothing
            userListBioDel = Nothing
            userListIcCardReg = Nothing
            userListIcCardDel = Nothing
            userListDel = Nothing
            trackListDel = Nothing
            userAppend = Nothing
            RaiseEvent NextDevice(String.Empty)

            Try
                If Not m_DevReqManager Is Nothing Then
                    Try
                        '書込み完了コールバック処理削除
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", myDevice, m_CurrentCallbackPort)
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", myDevice, m_CurrentCallbackPort)
                    Catch ex As Exception
                        '処理を続行する
                    End Try
                End If
            Catch ex As Exception
                '処理を続行する
            End Try

            '書込み完了コールバックを破棄する
            m_DevReqManager = Nothing

        End Try
        ' Reached only when no step returned early; True only if the package reported success
        ' throughout.
        Return m_PackageWriteResult
    End Function
#End Region

#Region "BoxDeleteOption"
    ''' <summary>
    ''' Write-only; the stored option is E_Public until a caller sets it.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal Value As EUserBoxDeleteOption)
            myBoxDeleteOption = Value
        End Set
    End Property
    'ボックス削除オプション
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

End Class
End Namespace
