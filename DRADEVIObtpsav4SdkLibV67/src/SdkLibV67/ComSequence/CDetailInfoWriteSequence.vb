' Writes an edited device record back to a networked device and then reads the device's state
' back. Execute copies the target, calls WriteDeviceInfo, and on success copies the read-back B02
' sections into the result device and saves a cache file. WriteDeviceInfo connects, logs in, takes
' the device lock and checks the audit log. It then writes admin, authentication and address data
' as the load configuration selects, and each writer re-reads the device first to detect
' conflicts. Large change sets go through package methods that register report callbacks and poll
' flags set by DevRptCallBack; progress and status reach the caller through NextProgress,
' NextDevice, PauseProgress and TakEnd.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility



Namespace SdkLibV67.ComSequence
    ''' <summary>
    ''' Commponent Object Mode からコールされる機能のためのクラス(詳細情報登録)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)  '実行ステータスが変更されたことを通知するイベント
        Public Event OnProgress As OnProgressEventHandler


        ''' <summary>
        ''' Result handed out through the Device property. Execute fills it with a copy of the
        ''' target before any write, so every section that the success branch does not overwrite
        ''' keeps the edited values. On success, the authentication, address, box and admin sections
        ''' are replaced with copies of the B02 data taken after the write-then-read sequence.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed unchanged to CLocalFileConctol.SaveToCacheFile when Execute writes the cache
        ''' after a successful run; nothing else in this class reads it.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set by WriteAuthData and WriteAuthDataByPackage from isModifiedOperationLevel, near the
        ''' end of the authentication pass. WriteAddressData reads it later and skips its three
        ''' configuration-conflict checks while it is True. Because WriteDeviceInfo runs the
        ''' authentication pass before the address pass, the value set there is the one the address
        ''' checks see; without an authentication pass it keeps its earlier value, False on a new
        ''' instance.
        ''' </summary>
        Private IsModedOperation As Boolean = False
        ''' <summary>
        ''' Report-callback manager that exists only while a package write is running. Each package
        ''' method creates it, registers the two report handlers on it, and in its Finally removes
        ''' both handlers and sets this field back to Nothing.
        ''' </summary>
        Private m_DevReqManager As DevReqManager
        ''' <summary>
        ''' Completion flag shared between DevRptCallBack and the package polling loops. Each
        ''' package method resets it to False before registering callbacks; the callback sets it
        ''' True only when the result report for FILEID_LAST arrives, and the loops stop waiting as
        ''' soon as they see it.
        ''' </summary>
        Private m_ReceivedRptCallback As Boolean = False
        ''' <summary>
        ''' Callback timeout in seconds. The package methods multiply it by 1000 before calling
        ''' SetCallBackTimeout, so 600 becomes 600000 milliseconds, ten minutes.
        ''' </summary>
        Private Const CALLBACK_TIMEOUT As Integer = 600

        ''' <summary>
        ''' Entry point for IComExecutable callers. The outcome is left in ExecuteResult and the
        ''' error properties, and TakEnd is raised from Finally, so the caller gets the end signal
        ''' on success, on failure and after an exception alike.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                ' Lets the Windows Forms message loop handle pending messages before the long,
                ' blocking conversation with the device begins.
                System.Windows.Forms.Application.DoEvents()

                RaiseEvent NextProgress(10)

                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If

                ' Snapshot taken before the write. The result device therefore starts from the
                ' edited data, and only the sections copied in the success branch below change
                ' afterwards.
                m_ResultDevice = m_targetDevice.Copy()

                ' The sequence passes its own target and management info. WriteDeviceInfo
                ' reassigns both fields to these same objects and returns False on any failed step
                ' or swallowed exception.
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, Me.m_DeviceManagementInfo)

                RaiseEvent NextProgress(100)

                ' On success the result is rebuilt from the B02 sections, which WriteDeviceInfo
                ' refreshes through its Get calls after each write, rather than from the edited
                ' DeviceData. On failure m_ResultDevice stays the pre-write copy and no cache file
                ' is written.
                If m_ExecuteResult Then
                    m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    ' Authentication and Address are copied only when their load config has DoLoad
                    ' set. A function that was not loaded keeps the values from the pre-write copy
                    ' in the result.
                    If isDoLoad(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then
                        m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If
                    If isDoLoad(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                        m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                    End If
                    ' Box data is copied unconditionally because WriteDeviceInfo always runs
                    ' GetBoxConfiguration and GetBoxData, whichever functions are loaded.
                    m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    ' DeviceData becomes a copy of the whole B02 block, so in the returned device
                    ' the edited view and the device view hold the same values.
                    m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
                    ' The cache is written from m_targetDevice, not from m_ResultDevice, using the
                    ' data folder, the management info and the crypto key held by this sequence.
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
                End If
            Catch ex As Exception
            Finally
                ' Raised whatever happened above. Callers can treat it as the end of the sequence
                ' and read ExecuteResult, LastErrorInfo and the OpenAPI error properties
                ' afterwards.
                RaiseEvent TakEnd()
            End Try
        End Sub

        ''' <summary>
        ''' The log and data folders go to the base constructor. The device is stored through its
        ''' Copy method. The two box flags decide whether WriteAuthData creates private boxes for
        ''' appended users and what name those boxes get; WriteDeviceInfo can still switch automatic
        ''' creation off.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
            MyBase.New(_LogFolder, _DataFolder) ' CSdkSequence のコンストラクタ

            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice.Copy()
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
        End Sub

        ''' <summary>
        ''' デバイスアドレス帳情報書き込み処理
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            ' Both fields are overwritten from the arguments, replacing any earlier target. B01 is
            ' captured here as the before-image that WriteAuthData and WriteAuthDataByPackage
            ' compare against. LastError starts at NO_ERROR so the Finally block can tell whether
            ' any step recorded an error.
            Me.m_targetDevice = _Device
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy
            Me.LastError = ESDKLIBERROR.NO_ERROR
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo

            ' The three flags record how far setup got. The Finally block undoes only the steps
            ' that succeeded: it unlocks only if the lock was taken and logs out only if login
            ' succeeded.
            Dim bolConnected As Boolean = False
            Dim bolLogined As Boolean = False
            Dim bolLock As Boolean = False
            'ここでデバイスアドレス帳をデバイスへ書き込む
            RaiseEvent NextProgress(20)

            ' Every early Return False and every exception still pass through the Finally below.
            ' An exception caught by the empty Catch ends the function with the default Boolean
            ' value, False, and leaves LastError as it was.
            Try
                '① デバイスに接続する
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    Me.LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                bolConnected = True

                '認証を行う
                If Not Me.Login() Then
                    Me.LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                bolLogined = True

                ' AFTER_LOGIN_WAIT is a pause in milliseconds given to Thread.Sleep. A value of
                ' zero skips the pause here and at both points in the Finally block.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '情報を取得する
                If Not Me.GetAdminDataCommon() Then
                    Return False
                End If

                ' Automatic private-box creation is turned off when password agreement is in force
                ' or no HDD is installed. The flag is not turned back on anywhere in this class,
                ' so it stays off for the rest of the sequence.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement OrElse
                   Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                    m_CreateUserBoxAuto = False
                End If

                'デバイスアドレス帳をデバイスへ書き込む
                'デバイスロックの開始
                If Not Me.EnterDeviceLock() Then ' デバイスロック開始
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                bolLock = True

                Dim auditLogStatus As EAuditLogStatus

                '②の最初に行っていたAudit Logステータスのチェックをここで重ねて行う
                If Not Me.GetAuditLogStatus(auditLogStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' Full stops the write outright after an error dialog. NearFull asks the user, and
                ' only a No answer cancels. Both cancellations record USER_CANCEL rather than a
                ' device error code.
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim msg As New CMessageBox
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim msg As New CMessageBox
                    ' Suspend pauses the caller's progress display and disables the parent form
                    ' while the modal Yes/No box is open. The matching Resume runs on either
                    ' answer before the method goes on or returns.
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40)

                ' Admin data is written only when the All function is loaded, and is then read
                ' back with GetAdminData. Either call returning False ends the method without a
                ' new error code.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.All) Then
                    If Not Me.WriteAdminData() Then
                        Return False
                    End If

                    If Not Me.GetAdminData() Then
                        Return False
                    End If
                End If

                ' Relays the base class's NowExcutingStatus event to this class's NextDevice
                ' event, so status text from inner steps reaches the caller through the same
                ' channel.
                AddHandler Me.NowExcutingStatus, AddressOf Me.OnNextDevice

                RaiseEvent NextProgress(50)

                ' Authentication is rewritten only when something changed. The tests run in order:
                ' a difference between the edited and B02 authentication, then any user marked
                ' Deleted, then any track marked Deleted, then a changed operation level. Each
                ' later test runs only while no earlier one has found a change. GetAuthData reads
                ' the data back whether or not a write happened.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Authentication) Then
                    Dim bolAuthChanged As Boolean = False

                    '合意したパスワードが設定されていなければ認証情報を出力する
                    If Not Me.m_targetDevice.DeviceData.Authentication.Equals _
                                      (Me.m_targetDevice.DeviceDataB02.Authentication) Then
                        bolAuthChanged = True
                        ' Marking AuthSetting as Registered is what makes WriteAuthData send
                        ' WriteDevicePermanentSetting_Authentication. With any other flag value
                        ' the authentication setting itself is not written, even though users and
                        ' tracks still are.
                        If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> EEditFlag.Registered Then
                            Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered
                        End If
                    End If

                    If Not bolAuthChanged Then
                        For i As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                            If Me.m_targetDevice.DeviceData.Authentication.UserCollection.Item(i).EditFlag = EEditFlag.Deleted Then
                                bolAuthChanged = True
                            End If
                        Next
                    End If
                    If Not bolAuthChanged Then

                        For i As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                            If Me.m_targetDevice.DeviceData.Authentication.TrackCollection.Item(i).EditFlag = EEditFlag.Deleted Then
                                bolAuthChanged = True
                            End If
                        Next
                    End If

                    If Not bolAuthChanged Then
                        bolAuthChanged = isModifiedOperationLevel()
                    End If

                    If bolAuthChanged Then
                        If Not Me.WriteAuthData() Then
                            Return False
                        End If

                        ' Empty status text clears the caller's status line once the
                        ' authentication step has finished.
                        RaiseEvent NextDevice("")
                    End If

                    If Not Me.GetAuthData() Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                ' For the address function, the write is followed by reads of the address book and
                ' of the TSI and fax permanent settings. WriteAddressData may have changed those
                ' settings through WriteTsiSetting and WriteFaxSetting.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    If Not Me.WriteAddressData() Then
                        Return False
                    End If

                    RaiseEvent NextDevice("")

                    If Not Me.GetAddressData() Then
                        Return False
                    End If

                    If Not Me.GetDevicePermanentSetting_Tsi() Then
                        Return False
                    End If

                    If Not Me.GetDevicePermanentSetting_Fax() Then
                        Return False
                    End If
                End If

                ' Box configuration and box data are read whatever functions are loaded.
                ' GetBoxData is given the device's maximum number of user boxes, taken from the
                ' configuration that was just read.
                If Not Me.GetBoxConfiguration() Then
                    Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                ' Convert.ToInt32 throws on a non-numeric MaxNumberOfBox. That exception ends in
                ' the empty Catch, and the function returns False.
                If Not Me.GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return (False)
                End If

                ' When a user box list exists, box names in both the abbreviation and the
                ' program-key collections are refreshed from it. With no list, both collections
                ' stay as read.
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return (True)

            Catch ex As Exception
            Finally
                ' The Finally block clears the status line and fetches OpenAPI error details only
                ' when an error code was recorded. It then forces progress to 100 and undoes the
                ' lock and the login in reverse order, with the optional pauses between them. The
                ' inner Try keeps a failure during cleanup from escaping the function.
                RaiseEvent NextDevice("")

                'ネットワークの情報をクリアする(ここは重要)
                Try
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' Runs whenever LastError is not NO_ERROR. WriteAuthData can record
                        ' SET_AUTHSETTING for a failed public-user write and still succeed, so
                        ' this call can also run on a successful write.
                        Me.GetLastOpenApiError()
                    End If
                    RaiseEvent NextProgress(100)

                    ' The lock is released before logout, the reverse of the order in which they
                    ' were acquired.
                    If bolLock Then
                        Me.ExitDeviceLock()
                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If bolLogined Then
                        Me.Logout()
                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The logger is closed at the end of each WriteDeviceInfo. LogFileName still
                    ' returns myLogger.FileName afterwards, because the field itself is not
                    ' cleared.
                    If myLogger IsNot Nothing Then
                        myLogger.Close()
                    End If

                    GC.Collect()
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' 管理者による確認か?
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
        End Function

        ''' <summary>
        ''' 最終結果
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Returns whatever Execute built or the value last set. Before Execute runs and
                ' without a set, the field holds Nothing.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property
        ''' <summary>
        ''' Set only by Execute. It defaults to False, so it reads False before Execute runs and
        ''' after any exception inside it.
        ''' </summary>
        Dim m_ExecuteResult As Boolean
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property


        ''' <summary>
        ''' Shadows hides the base member for callers using this type. The getter returns -1 when no
        ''' fault object is stored. The setter writes into m_Fault directly, so it expects a fault
        ''' object to exist already.
        ''' </summary>
        Public Shadows Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If Me.m_Fault IsNot Nothing Then
                    Return Me.m_Fault.faultcode
                Else
                    Return (-1)
                End If
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the base class's m_LastError field directly; the interface exposes it
        ''' as the sequence's error code.
        ''' </summary>
        Public Shadows Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return MyBase.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                MyBase.m_LastError = value
            End Set
        End Property


        ''' <summary>
        ''' Returns a single space, not an empty string, when no fault object is stored; otherwise
        ''' it returns the faultstring. The setter also needs m_Fault to exist.
        ''' </summary>
        Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If Me.m_Fault Is Nothing Then
                    Return (" ")
                End If
                Return (Me.m_Fault.faultstring)
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property


        ''' <summary>
        ''' The form used as owner for the audit-log message boxes, which progressSuspend disables
        ''' and progressResume enables. It needs to be set before an audit-log dialog can be shown.
        ''' </summary>
        Public Shadows Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return (Me.m_Parent)
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        Dim m_Parent As System.Windows.Forms.Form


        ''' <summary>
        ''' Raised with False when a dialog begins and with True when it ends, so a caller can pause
        ''' and resume its own progress display.
        ''' </summary>
        Public Event PauseProgress(ByVal flag As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Shadows Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return (Me.m_DeviceManagementInfo)
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Carries the percentages raised by Execute and WriteDeviceInfo: 10, 20, 40, 50, 90 and
        ''' 100, with 100 raised again by the Finally blocks.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress


        ''' <summary>
        '''     'デバイス情報の読みだしを行うかどうかを判断する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' Returns True only when the function's config has DoLoad set and its LoadOption is
            ' LoadFromDevice. DoLoad combined with any other option gives False. The config is
            ' read as ItemByFunction returns it, with no Nothing check.
            Dim oLoadConfig As CLoadConfig
            oLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If oLoadConfig.DoLoad AndAlso
                oLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then

                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Uses the same lookup as isLoadFromDevice but tests DoLoad only. Execute uses it to
        ''' decide whether the authentication and address sections of the result device are
        ''' refreshed.
        ''' </summary>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim oLoadConfig As CLoadConfig
            oLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If oLoadConfig.DoLoad Then
                Return True
            End If

            Return False
        End Function

        '   EnterpriseMode で動作している場合(MultiExcute で起動されている場合)この処理前に PauseProgress を false として渡される
        Private Sub progressSuspend()
            'form をダウン
            RaiseEvent PauseProgress(False)
            '親の SDKモードフォームのコントロールの使用を禁止

            m_Parent.Enabled = False
        End Sub

        'EnterpriseMode で動作している場合(MultiExcute で起動されている場合) progress をあげるイベントを上げる
        Private Sub progressResume()

            '親の SDKモードフォームのコントロールの使用を許可

            m_Parent.Enabled = True
            'form をあげる
            RaiseEvent PauseProgress(True)

        End Sub

        '現在の LogFileName を通知するための Read-only の Property
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get

                ' Returns an empty string when no logger exists; otherwise the logger's file name,
                ' even after WriteDeviceInfo has closed it.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If

            End Get

        End Property

        ''' <summary>
        ''' 認証情報書き込み処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function WriteAuthData() As Boolean


            'bolIsBioMetric   : バイオメトリック認証装置デバイス
            Dim bolIsBioMetric As Boolean = False
            Dim bolIsIcCard As Boolean = False

            ' Authentication is re-read before writing, so the conflict check below compares the
            ' device's current settings with the B01 snapshot taken when WriteDeviceInfo began. A
            ' change made on the device in the meantime ends the method with CONFLICT_AUTHDATA
            ' before anything is sent.
            If Not Me.GetAuthData Then
                Return False
            End If

            ' The auth method string decides which per-user credential lists are built:
            ' "BiometricAuth" selects the biometric lists and "CardAuth" the IC card lists. Any
            ' other value builds neither, and the credential steps further down are then skipped.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                bolIsBioMetric = True
            End If

            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                bolIsIcCard = True
            End If

            '２：２で現在のオベレーションレベル設定を読み込む。
            If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            '２：５　認証を行わない設定の場合、ユーザ情報は削除する
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse
               m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then

                '基本設定が簡易設定になっている場合は、簡易安全設定で設定できる組み合わせになっていること
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    ' When the device runs a simple auth or track mode,
                    ' IsSameAuthModeForDetailWrite must accept the edited setting against the
                    ' device's current one. Otherwise CONFLICT_AUTHMODE_CHANGE stops the write
                    ' before any data goes to the device.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If


            '③　認証を行うモードの場合
            Dim bolIsLocal As Boolean = True

            If (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                bolIsLocal = False
            End If

            Dim oRegistRegistedUserBiometric As CUserInfoCollection = Nothing
            Dim oDeleteRegistedUserBiometric As CUserInfoCollection = Nothing
            Dim oRegistRegistedUserIcCard As CUserInfoCollection = Nothing
            Dim oDeleteRegistedUserIcCard As CUserInfoCollection = Nothing
            Dim registUserList As CUserInfoCollection
            Dim oRegistPublicUser As CUserInfo
            Dim oRegistTrack As CTrackInfoCollection
            Dim oAppendUserList As CUserInfoCollection
            Dim oTmpRegistUserList As CUserInfoCollection
            Dim oDeleteTrackList As CTrackInfoCollection
            Dim oDeleteUserList As CUserInfoCollection
            Dim oRegistBoxList As CUserBoxList

            Try
                ' All change lists are built up front from m_targetDevice, before any write. They
                ' therefore reflect the edit as it stood before the B02 AuthSetting is replaced
                ' further down.
                registUserList = CAuthDataUtility.CreateRegistUserList(m_targetDevice)

                'PublicUserの設定
                oRegistPublicUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)

                'Trackの設定
                oRegistTrack = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)

                'Addの設定
                oAppendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)

                'バイオメトリック認証ユーザの場合
                If bolIsBioMetric AndAlso
                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper().Equals("Au102".ToUpper()) Then

                    'バイオメトリック認証
                    '登録ユーザの合成を行う

                    oRegistRegistedUserBiometric = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                    ' The biometric registration and deletion lists are built only for the Au102
                    ' device type, compared case-insensitively. Both lists are derived from the
                    ' B02 user collection together with the registration list.
                    oDeleteRegistedUserBiometric = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)

                    If bolIsIcCard Then
                        oRegistRegistedUserIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                        oDeleteRegistedUserIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                    End If
                Else
                    If bolIsIcCard Then
                        oRegistRegistedUserIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                        oDeleteRegistedUserIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                    End If

                End If

                'Userの設定
                oDeleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)

                'Trackの削除
                oDeleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                ' FileWriteCount is the largest list size that is still sent item by item. A value
                ' of -1, or a device without HDD, disables the package path. Example: with
                ' FileWriteCount 100 and 150 users to register, one list over 100 sends everything
                ' through WriteAuthDataByPackage, and its result is returned without running the
                ' steps below.
                Dim iFileCount As Integer = FileWriteCount

                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileCount <> -1 Then
                    If registUserList.Count > iFileCount OrElse
                       oRegistTrack.Count > iFileCount OrElse
                       oAppendUserList.Count > iFileCount OrElse
                       oDeleteUserList.Count > iFileCount OrElse
                       oDeleteTrackList.Count > iFileCount Then
                        If Not WriteAuthDataByPackage(bolIsBioMetric, bolIsIcCard) Then
                            Return False
                        End If
                        Return True
                    End If
                End If

                ' The full registration list is emptied once the credential lists have been built
                ' from it. Users are registered from the list that CreateRegistUserListOmitIcCard
                ' returns instead.
                registUserList.Clear()

                oTmpRegistUserList = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)

                '新しい認証設定を書き込み
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered AndAlso
                   Not Me.WriteDevicePermanentSetting_Authentication() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' After the optional setting write, B02 AuthSetting takes a copy of the edited
                ' setting. The remaining steps keep a fixed order: public user, track deletion,
                ' then track update, append and counter clearing when track management is on, user
                ' deletion, and finally user registration and credential data when user auth is
                ' on. Each delete comes before the matching write.
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

                'Publicの書き込み
                If Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso
                    Not Me.WritePublicUser Then
                    ' A failed public-user write records SET_AUTHSETTING but does not stop the
                    ' sequence. The method can still return True with that error code set, and
                    ' WriteDeviceInfo then fetches OpenAPI error details.
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    '処理は中断しない
                End If

                'Track設定を削除
                If Not Me.DeleteTrack(oDeleteTrackList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                ' 4. Track設定の有効・無効が変わる場合には、認証・帳票出力で利用される。

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '6.1 追記あるいは変更が行われた場合には「Track設定（書き込み）」電文送信を行う。
                    If Not WriteTrackSettingForUpdate(oRegistTrack) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    '6.3　Append 処理を行う。
                    If Not WriteTrackSettingForAppend(oRegistTrack) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    '7. Track ユーザの書き込みに成功した場合にのみ、その結果に含まれる TrackID を利用して elements_getCounterRequest 電文を用いて、
                    '対象のチェックを行う
                    If Not ClearTrackCounter(oRegistTrack) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If

                End If

                'ユーザーを全て削除する
                If Not DeleteUserAuthSetting(oDeleteUserList) Then
                    ' Users in the delete list are removed before any registration, and whether or
                    ' not user auth remains on afterwards.
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                '10.　Track管理が有効でない場合には、9.の間に行われるべき処理を行わず、 11.への分岐を行う。

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '8.1　追記あるいは変更が行われた場合には「User設定（書き込み）」電文送信を行う。
                    '8.1　TRACKIDを リンクさせる

                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' Track links are validated only when track management is on. Users that
                        ' point at a missing or deleted track lose the link before they are
                        ' registered.
                        updateLinkTrackID(oTmpRegistUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    'User設定を書き込み
                    If Not RegistUserAuthSetting(oTmpRegistUserList, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                        ' Registration uses the edited auth mode. UpdateAuthNo then runs over the
                        ' registered list and the matching credential list, after registration and
                        ' before counter clearing and credential data writes.
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' 生体情報の場合のみ必要な動作
                    If bolIsBioMetric Then
                        'ユーザー番号の更新
                        CAuthDataUtility.UpdateAuthNo(oTmpRegistUserList, oRegistRegistedUserBiometric)
                    End If

                    ' ICカードの場合のみ必要な動作
                    If bolIsIcCard Then
                        'ユーザー番号の更新
                        CAuthDataUtility.UpdateAuthNo(oTmpRegistUserList, oRegistRegistedUserIcCard)


                    End If

                    ' 10.2　User 追記あるいは変更に成功した場合には、その結果に含まれる UserAuthNo を利用して elements_getCounterRequest 電文を用いて、
                    '対象のチェックを行う。

                    If Not ClearUserCounter(oTmpRegistUserList) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If

                    ' 生体情報の場合のみ必要な動作
                    If bolIsBioMetric Then
                        ' 12. 必要に応じて（例えば、上書き時とかの適切な状況）、単体認証情報の「削除」と「追記・変更」を行う。この処理は任意のタイミングで実施可能である。

                        ' 上書き前のユーザ情報を削除する
                        If Not DeleteUserAuthData(oDeleteRegistedUserBiometric) Then
                            ' Old credential data is deleted before new data is written, for
                            ' biometric and for IC card alike. The write of new data is attempted
                            ' only after the deletion succeeds.
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        ' 上書き後のユーザ情報を登録する
                        If Not WriteUserAuthData(oRegistRegistedUserBiometric, False) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    ' ICカードの場合のみ必要な動作
                    If bolIsIcCard Then
                        ' 12. 必要に応じて（例えば、上書き時とかの適切な状況）、単体認証情報の「削除」と「追記・変更」を行う。この処理は任意のタイミングで実施可能である。
                        ' 上書き前のユーザ情報を削除する

                        If Not DeleteUserAuthData(oDeleteRegistedUserIcCard) Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        ' 上書き後のユーザ情報を登録する
                        If Not WriteUserAuthData(oRegistRegistedUserIcCard, False) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If

                End If
                ' 11. この時点で、認証設定とユーザー・トラック設定がデバイスに書き込まれたことになる。

                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

                ' The B02 user collection is emptied before GetUserAuthSetting reads the users
                ' again, so later code works from the device's list after all the writes.
                If Not GetUserAuthSetting Then
                    Return False
                End If

                ' Private boxes are created only when automatic creation survived the checks in
                ' WriteDeviceInfo and authentication is not server-based. The box list is derived
                ' from the appended users and the existing B02 box list.
                If Me.m_CreateUserBoxAuto AndAlso
                   Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    'Private Box新成処理
                    Dim lstNewBoxName As System.Collections.ArrayList

                    lstNewBoxName = New System.Collections.ArrayList()

                    oRegistBoxList = CAuthDataUtility.CreateRegistBoxList(oAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, lstNewBoxName)
                    If Not CreatePrivateBox(oRegistBoxList, Me.m_BoxNameToUserName) Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                ' The operation level is written last, and its modified state is stored in
                ' IsModedOperation, which WriteAddressData consults afterwards.
                IsModedOperation = Me.isModifiedOperationLevel
                If IsModedOperation AndAlso
                   Not Me.WriteOperationLevelSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Finally
                ' This Finally drops the working lists and clears the status line. It runs on
                ' every return, including the early return through the package path.
                registUserList = Nothing

                oRegistPublicUser = Nothing

                oRegistTrack = Nothing

                oRegistBoxList = Nothing

                oRegistRegistedUserBiometric = Nothing
                oRegistRegistedUserIcCard = Nothing
                oDeleteRegistedUserBiometric = Nothing
                oDeleteRegistedUserIcCard = Nothing
                oDeleteUserList = Nothing
                oDeleteTrackList = Nothing
                oAppendUserList = Nothing

                RaiseEvent NextDevice("")
            End Try

        End Function

        ''' <summary>
        ''' Clears the track link of each user whose track cannot be found or is marked Deleted.
        ''' TrackName is tried first; the TrackID is used only when no usable name exists and both
        ''' isGoodKey and isGoodId accept it. Example: a user with an empty TrackName and TrackID
        ''' "3" is matched to track 3; if that track is Deleted, both fields become empty. If either
        ''' argument is Nothing, the method does nothing.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
            If userList Is Nothing OrElse
               trackList Is Nothing Then
                Return
            End If


            Dim oUserInfo As CUserInfo = Nothing
            Dim oTrackInfo As CTrackInfo = Nothing

            For i As Integer = 0 To userList.Count - 1
                oUserInfo = userList.Item(i)
                ' Reset for each user so that a match found for the previous user is not reused.
                oTrackInfo = Nothing
                If isGoodKey(oUserInfo.AuthUserSetting.TrackName) Then
                    oTrackInfo = trackList.ItemByTrackName(oUserInfo.AuthUserSetting.TrackName)
                ElseIf isGoodKey(oUserInfo.AuthUserSetting.TrackID) AndAlso
                    isGoodId(oUserInfo.AuthUserSetting.TrackID) Then

                    oTrackInfo = trackList.ItemByTrackID(Convert.ToInt32(oUserInfo.AuthUserSetting.TrackID))
                End If

                If oTrackInfo Is Nothing OrElse
                   oTrackInfo.EditFlag = EEditFlag.Deleted Then
                    oUserInfo.AuthUserSetting.TrackName = ""
                    oUserInfo.AuthUserSetting.TrackID = ""
                End If
            Next


        End Sub

        ''' <summary>
        ''' アドレス帳情報書き込み処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function WriteAddressData() As Boolean
            'abbr、groupabbr、 programkey が書き込まれる
            'デバイスのボックス設定も必要に応じ書き込まれる

            '書き込み前にデバイスの設定を読み込む
            If Not Me.GetAddressData Then
                ' The address book is read before writing, so the checks below compare the edited
                ' configuration blocks with the device's current ones.
                Return False
            End If

            '設定を読み込んだ結果設定の不整合が確認されたら処理を中断する
            If Not Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals _
                    (Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) AndAlso
               Not IsModedOperation Then
                ' Each of the three configuration blocks must match between the edited and the
                ' read data unless IsModedOperation is set. A mismatch stops with
                ' DEVICE_CINFIG_CONFLICT before any list is built or anything is sent.
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If Not Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals _
                    (Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) AndAlso
               Not IsModedOperation Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If Not Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals _
                    (Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) AndAlso
               Not IsModedOperation Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            Dim oRegistAbbrList As CAbbrCollection
            Dim oRegistGroupAbbrList As CGroupAbbrCollection
            Dim oRegistProgramKeyList As CProgramKeyCollection

            Dim oDeleteAbbrList As CAbbrCollection
            Dim oDeleteGroupAbbrList As CGroupAbbrCollection
            Dim oDeleteProgramKeyList As CProgramKeyCollection

            Dim oAddSmimeList As CSMimeSettingList = Nothing
            Dim oDelSmimeList As CSMimeSettingList = Nothing
            Dim oPublicBoxList As CUserBoxList
            Dim oTmpPublicBoxList As CUserBoxList
            Dim hashPublicBoxList As Hashtable
            Dim hashTmpPublicBoxList As Hashtable

            ' Registration lists are built before the S/MIME comparison, which looks up each
            ' entry's counterpart in B02 by its number.
            oRegistAbbrList = CAddressDataUtility.CreateRegistAbbrList(Me.m_targetDevice)
            oRegistGroupAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(Me.m_targetDevice)
            oRegistProgramKeyList = CAddressDataUtility.CreateRegistProgramKeyList(Me.m_targetDevice)

            ' S/MIME 設定の追加／削除用リストを作成する
            Me.getSetSmimeList(oRegistAbbrList, oRegistProgramKeyList, oAddSmimeList, oDelSmimeList)

            '公開ボックスリストを作成する
            hashPublicBoxList = New Hashtable
            ' Each hashtable is filled by CreateCreatePublicBoxList to link an entry in the
            ' returned public box list to the address entry that needs that box. updateBoxId reads
            ' these links after the boxes exist.
            hashTmpPublicBoxList = New Hashtable
            'Abbr のための処理

            oPublicBoxList = CAddressDataUtility.CreateCreatePublicBoxList(oRegistAbbrList, hashPublicBoxList)
            oTmpPublicBoxList = CAddressDataUtility.CreateCreatePublicBoxList(oRegistProgramKeyList, hashTmpPublicBoxList)

            oDeleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(Me.m_targetDevice)
            oDeleteGroupAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(Me.m_targetDevice)
            oDeleteProgramKeyList = CAddressDataUtility.CreateDeleteProgramKeyList(Me.m_targetDevice)

            ' This is the same package threshold as in WriteAuthData, tested over all six lists.
            ' Above it, public boxes are created, the address data goes out by package, and the
            ' TSI, fax, page-name and scan settings are still written one by one before the method
            ' returns True.
            Dim iFileCount As Integer = FileWriteCount

            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileCount <> -1 Then
                If oDeleteAbbrList.Count > iFileCount OrElse
                   oDeleteGroupAbbrList.Count > iFileCount OrElse
                   oDeleteProgramKeyList.Count > iFileCount OrElse
                   oRegistAbbrList.Count > iFileCount OrElse
                   oRegistGroupAbbrList.Count > iFileCount OrElse
                   oRegistProgramKeyList.Count > iFileCount Then

                    '公開ボックスの作成をここで行う

                    If oPublicBoxList.Count > 0 Then
                        ' Public boxes are created before the entries that use them are sent, so
                        ' updateBoxId can write each new BoxID into the abbreviation or program
                        ' key first.
                        If Me.CreatePublicBox(oPublicBoxList) Then
                            Me.updateBoxId(oRegistAbbrList, oPublicBoxList, hashPublicBoxList)
                        Else
                            Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If
                    If oTmpPublicBoxList.Count > 0 Then
                        If Me.CreatePublicBox(oTmpPublicBoxList) Then
                            Me.updateBoxId(oRegistProgramKeyList, oTmpPublicBoxList, hashTmpPublicBoxList)
                        Else
                            Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If

                    If Not Me.WriteAddressDataByPackage(oRegistAbbrList, oRegistProgramKeyList) Then
                        Return False
                    End If
                    If Me.isModifiedTsiSetting AndAlso
                       Not Me.WriteTsiSetting Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If

                    If Me.isModifiedFaxSetting AndAlso
                       Not Me.WriteFaxSetting Then
                        Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If

                    If Me.isModifiedProgramPageName AndAlso
                       Not Me.WriteProgramPageName Then
                        Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                        Return False
                    End If

                    If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals _
                       (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        If Not Me.WriteAbbrScanSetting Then
                            Me.LastError = ESDKLIBERROR.REGIST_SCANSETTING
                            Return False
                        End If
                    End If

                    Return True
                End If
            End If

            ' On the item-by-item path, deletions come first (S/MIME, program keys, group
            ' abbreviations, abbreviations). Public boxes follow, then registrations in the
            ' opposite order (abbreviations, photos, groups, program keys), then TSI and fax
            ' settings, new S/MIME data, page names and scan settings.
            If Not Me.DeleteAbbrSmime(oDelSmimeList) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If

            If Not Me.DeleteProgramKey(oDeleteProgramKeyList) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Not Me.DeleteGroupAbbr(oDeleteGroupAbbrList) Then
                Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If Not Me.DeleteAbbr(oDeleteAbbrList) Then
                Me.LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If


            '公開ボックスの作成をここで行う

            If oPublicBoxList.Count > 0 Then
                If Me.CreatePublicBox(oPublicBoxList) Then
                    Me.updateBoxId(oRegistAbbrList, oPublicBoxList, hashPublicBoxList)
                Else
                    Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If
            If oTmpPublicBoxList.Count > 0 Then
                If Me.CreatePublicBox(oTmpPublicBoxList) Then
                    Me.updateBoxId(oRegistProgramKeyList, oTmpPublicBoxList, hashTmpPublicBoxList)
                Else
                    Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If


            If Not Me.RegistAbbr(oRegistAbbrList) Then
                Me.LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            If Not Me.WriteAbbrPhotoData(oRegistAbbrList) Then
                Me.LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            If Not Me.RegistGroupAbbr(oRegistGroupAbbrList) Then
                Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If

            If Not Me.RegistProgramKey(oRegistProgramKeyList) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If Me.isModifiedTsiSetting AndAlso
               Not Me.WriteTsiSetting Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If Me.isModifiedFaxSetting AndAlso
               Not Me.WriteFaxSetting Then
                Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                Return False
            End If

            If Not Me.WriteAbbrSmime(oAddSmimeList) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If Me.isModifiedProgramPageName AndAlso
               Not Me.WriteProgramPageName Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            ' Scan settings are written only when the edited scan setting differs from the B02
            ' one.
            If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals _
               (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                If Not Me.WriteAbbrScanSetting Then
                    Me.LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If

            Return True

        End Function


        'コンフィグをしていしないため、corr で構造上においてかまわないはず。
        Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)

            ' linkList maps a key, used with boxList.Item, to the number of the abbreviation that
            ' needs the box. For each key, that box's BoxID is copied into the abbreviation's box
            ' mode. Example: key 0 linked to "12" sets abbreviation 12's BoxID to
            ' boxList.Item(0).BoxID. A Nothing or empty boxList leaves every entry untouched.
            Dim olddic As New Hashtable
            Dim box As CBoxInfo
            Dim abbr As CAbbr
            Dim abbrNo As String
            Dim customboxid As Integer


            If boxList IsNot Nothing Then
                If boxList.Count = 0 Then
                    Exit Sub
                End If
                For Each customboxid In linkList.Keys

                    box = boxList.Item(customboxid)
                    abbrNo = Convert.ToString(linkList.Item(customboxid))
                    abbr = list.ItemByAbbrNo(abbrNo)
                    abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
                Next
            End If
        End Sub

        ''' <summary>
        ''' Program-key form of updateBoxId. It uses the same lookup through linkList and writes the
        ''' BoxID into the program key found by KeyNo.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
            Dim olddic As New Hashtable
            Dim box As CBoxInfo
            Dim pgr As CProgramKey
            Dim keyNo As String
            Dim customboxid As Integer
            If boxList IsNot Nothing Then
                If boxList.Count = 0 Then
                    Exit Sub
                End If
                For Each customboxid In linkList.Keys

                    box = boxList.Item(customboxid)
                    keyNo = Convert.ToString(linkList.Item(customboxid))
                    pgr = list.ItemByKeyNo(keyNo)
                    pgr.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
                Next
            End If
        End Sub


        ''' <summary>
        ''' Splits S/MIME changes for abbreviations and program keys into an add list and a delete
        ''' list. Each entry to be registered is compared with the B02 entry at position number
        ''' minus one. An entry whose SmimeData is "Exist" with a different setting is added; an
        ''' entry without "Exist" whose device entry has it is deleted; equal settings produce
        ''' neither. Example: AbbrNo "7" is compared with B02 item 6.
        ''' </summary>
        Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim addSmime As New CSMimeSettingList
            Dim delSmime As New CSMimeSettingList
            Dim oi As CAddressInfo

            For i As Integer = 0 To abbrList.Count - 1
                ' Convert.ToInt32 throws on a non-numeric AbbrNo. The lookup also assumes the B02
                ' collection holds entry n at index n minus one.
                oi = Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Convert.ToInt32(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not oi.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmime.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf oi.SmimeData = "Exist" Then
                    delSmime.Add(oi.SmimeSetting)
                End If
                oi = Nothing
            Next i

            For i As Integer = 0 To pgrList.Count - 1
                oi = Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(Convert.ToInt32(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not oi.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmime.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf oi.SmimeData = "Exist" Then
                    delSmime.Add(oi.SmimeSetting)
                End If
                oi = Nothing
            Next i

            addList = addSmime
            delList = delSmime
        End Sub
        ''' <summary>
        ''' Abbreviation-only form of getSetSmimeList for the package path. It applies the same add
        ''' and delete rule against the B02 abbreviation at position number minus one.
        ''' </summary>
        Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim addSmime As New CSMimeSettingList
            Dim delSmime As New CSMimeSettingList
            Dim oi As CAddressInfo
            For i As Integer = 0 To abbrList.Count - 1
                oi = Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Convert.ToInt32(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    '書き込みの場合はsmimeを書き込む
                    If Not oi.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmime.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf oi.SmimeData = "Exist" Then
                    '書き込みがない場合でもデバイス情報にsmimeがある場合は削除する
                    delSmime.Add(oi.SmimeSetting)
                End If
                oi = Nothing
            Next
            addList = addSmime
            delList = delSmime

        End Sub
        ''' <summary>
        ''' Program-key-only form of getSetSmimeList for the package path. It applies the same add
        ''' and delete rule against the B02 program key at position number minus one.
        ''' </summary>
        Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim addSmime As New CSMimeSettingList
            Dim delSmime As New CSMimeSettingList
            Dim oi As CAddressInfo
            For i As Integer = 0 To pgrList.Count - 1
                oi = Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(Convert.ToInt32(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    '書き込みの場合はsmimeを書き込む
                    If Not oi.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmime.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf oi.SmimeData = "Exist" Then
                    '書き込みがない場合でもデバイス情報にsmimeがある場合は削除する
                    delSmime.Add(oi.SmimeSetting)
                End If
                oi = Nothing
            Next i
            addList = addSmime
            delList = delSmime
        End Sub
        Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef delList As CSMimeSettingList)

        End Sub

        ''' <summary>
        ''' 作成されたユーザーボックスの公開設定を変換する(デバイス認証設定が変更されていない場合)
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            ' Sends AppReqChangeUserBoxOwner for every box whose attribute is "Private", making
            ' Public the owner, and returns True when all replies are acks. At the first reply
            ' that is not an ack, it stores the fault, logs the box and stops. Boxes that are not
            ' private are skipped without a request.
            Dim strRequest As String
            Dim strResponse As String
            Dim intRetryCount As Integer = 0
            Dim intTimeout As Integer = 1000
            Dim bolRet As Boolean = True
            ' The status text is built from the resource message, the total, the 1-based position
            ' and the total again. For 5 boxes, the third box shows the message followed by
            ' "5/3/5".
            Dim strMsg As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
            Dim strLinkEnd As String = "/" & oUserBoxList.Count
            Try
                For y As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo
                    oBoxInfo = oUserBoxList.Item(y)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        RaiseEvent NextDevice(strMsg & (y + 1) & strLinkEnd)

                        ''Command TrackID
                        Dim strTrackID As String = "1"

                        ' The request carries the session's auth key and lock key, and the TrackID
                        ' sent is always "1".
                        strRequest = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, strTrackID, oBoxInfo.BoxID)
                        Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", strRequest)
                        ' The request is sent with a retry count of 0 and a timeout value of 1000.
                        ' The raw reply is logged and kept in m_Response before the ack check.
                        strResponse = m_Req.Request("AppReqChangeUserBoxOwner", intRetryCount, intTimeout, strRequest)
                        Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", strResponse)
                        m_Response = strResponse
                        If Not CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            bolRet = False
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next

            Catch ex As Exception
                ' Any exception makes the result False and is logged with "Exception" in place of
                ' a box ID.
                bolRet = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return bolRet
        End Function

        ''' <summary>
        ''' 処理の進捗状況を親に通知するイベント
        ''' </summary>
        ''' <param name="sStatus"></param>
        ''' <remarks></remarks>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        ''' <summary>
        ''' Handler attached in WriteDeviceInfo to NowExcutingStatus. It forwards the text unchanged
        ''' through NextDevice.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub
        ''' <summary>
        ''' Overall package outcome. It is set True just before WriteStartByPackage, then combined
        ''' with And against each per-item result by DevRptCallBack. A failed final result or the
        ''' polling countdown reaching zero forces it to False.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False

        ''' <summary>
        ''' Handles the two report messages that the package writers register, and ignores reports
        ''' from any host other than the managed device. A result report updates the outcome and,
        ''' for the final file, signals completion; for other files it logs each item's errors and
        ''' updates the executed counters. A status report shows per-item progress text and restarts
        ''' the countdown. Every exception, including a parse failure, is swallowed.
        ''' </summary>
        Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevReqCallbackArg)
            Dim ack As Boolean = True
            Dim oSetPackageDataResult As New CDevRptSetPackageDataResult
            Dim oSetPackageDataStatus As New CDevRptSetPackageDataStatus
            Dim bolResult As Boolean = False
            Dim strResult As String = ""
            Dim errormsg As Integer
            Try
                ' The configured host address is normalised with toIpAddress before it is compared
                ' with the reporting device's IP address.
                If e.DeviceInfo.IPAddress.Equals(CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)) Then
                    If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                        '応答結果をキャッチすれば良いよう見えるがダメ

                        oSetPackageDataResult = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml(), m_MessageNamespace)


                        ' FILEID_LAST marks the result for the closing file, and only that result
                        ' sets m_ReceivedRptCallback, so polling waits until it arrives or the
                        ' countdown runs out. ack is always True here, so a success leaves the
                        ' outcome as it was and a failure forces it to False.
                        If oSetPackageDataResult.FileID = Me.FILEID_LAST Then
                            If oSetPackageDataResult.ResultInfo.Result = Utility.Message.CResultInfo.ResultEnum.Success Then
                                m_PackageWriteResult = m_PackageWriteResult And ack
                            Else
                                m_PackageWriteResult = False
                            End If
                            m_ReceivedRptCallback = True
                        Else
                            If oSetPackageDataResult.ResultInfo.Result = Utility.Message.CResultInfo.ResultEnum.Success Then
                                strResult = "I"
                                bolResult = True
                            Else
                                strResult = "E"
                                bolResult = False
                            End If
                            ' One failed item makes the outcome False for the rest of the package,
                            ' because later successes are combined with And.
                            m_PackageWriteResult = m_PackageWriteResult And bolResult
                            ' Each case logs the item kind, shows a status line and logs every
                            ' entry in SetErrorList. For Abbr, GroupAbbr, ProgramKey, Track and
                            ' UserAuth the executed count becomes the target count minus the
                            ' number of errors: for example, 40 targets with 3 errors gives 37.
                            Select Case oSetPackageDataResult.RequestItem
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                    log("SetPackageDataResult", bolResult, GetMessageResource("Abbr"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr")))
                                    ' A missing error list counts as zero errors, so the executed
                                    ' count equals the target count.
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2012.02.16 アドレス帳リクエストのエラー数を判定
                                    m_nAbbrExecutedCount = m_nAbbrTargetCount - errormsg
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                    log("SetPackageDataResult", bolResult, GetMessageResource("AbbrSmime"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("WriteAbbrSmime") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2013.03.01 組合せ送信の場合にエイリアス書き込み件数を二重減算してしまうため、
                                    '            エイリアス書き込みに関しては件数関連の処理は除外する
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                    log("SetPackageDataResult", bolResult, GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If

                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                    log("SetPackageDataResult", bolResult, GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                    log("SetPackageDataResult", bolResult, GetMessageResource("GroupAbbr"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("RegistGroupAbbr") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2012.02.16 アドレス帳リクエストのエラー数を判定
                                    m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - errormsg
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                    log("SetPackageDataResult", bolResult, GetMessageResource("ProgramKey"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("RegistProgramKey") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2012.02.16 アドレス帳リクエストのエラー数を判定
                                    m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - errormsg
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                    log("SetPackageDataResult", bolResult, GetMessageResource("ProgramKeySmime"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("WriteProgramKeySmime") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2013.03.01 組合せ送信の場合にエイリアス書き込み件数を二重減算してしまうため、
                                    '            エイリアス書き込みに関しては件数関連の処理は除外する
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Track
                                    log("SetPackageDataResult", bolResult, GetMessageResource("TrackSetting"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("RegistTrackSetting") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2012.02.16 Track設定のリクエストのエラー数を判定
                                    m_nTrackExecutedCount = m_nTrackTargetCount - errormsg
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                    log("SetPackageDataResult", bolResult, GetMessageResource("UserSetting"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("RegistUserAuthSetting") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2012.02.16 UserAuth設定のリクエストのエラー数を判定
                                    m_nUserExecutedCount = m_nUserTargetCount - errormsg
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                    log("SetPackageDataResult", bolResult, GetMessageResource("Photo"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2012.02.16 アドレス帳リクエストのエラー数を判定
                                    m_nAbbrTargetCount = m_nAbbrTargetCount - errormsg
                                Case Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                    log("SetPackageDataResult", bolResult, GetMessageResource("UserBox"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox")))
                                    If oSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        errormsg = 0
                                    Else
                                        errormsg = oSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each objResultInfo As Utility.Message.CSetErrorInfo In oSetPackageDataResult.ResultInfo.SetErrorList
                                            '通知を受けて、ロギングのためだけの処理を追加(動作に変更なし）
                                            rptlog(String.Format(GetMessageResource("CreatePrivateBox") & "({1})", objResultInfo.ID, objResultInfo.SetErrorCode), False)
                                        Next

                                    End If
                                    ' 2012.02.16 Box作成のリクエストのエラー数を判定
                                    m_nAbbrTargetCount -= errormsg
                            End Select
                        End If

                    ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                        Try

                            oSetPackageDataStatus = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                            ' The FileID must be one that the package writers recorded in
                            ' m_HashTableFileID. The inner hashtable found there names the
                            ' operation by its key, and its entry for CurrentID supplies the text
                            ' placed in the status message.
                            If oSetPackageDataStatus IsNot Nothing AndAlso
                               m_HashTableFileID.ContainsKey(oSetPackageDataStatus.FileID) Then
                                Dim pHash As Hashtable
                                Dim fileHash As Hashtable
                                fileHash = m_HashTableFileID.Item(oSetPackageDataStatus.FileID)
                                If fileHash.ContainsKey("DeleteTrackMsg") Then
                                    pHash = fileHash.Item("DeleteTrackMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteTrackStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("SetTrackSettingAppendMsg") Then
                                    pHash = fileHash.Item("SetTrackSettingAppendMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetTrackStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("DeleteUserAuthSettingMsg") Then
                                    pHash = fileHash.Item("DeleteUserAuthSettingMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("RegistUserAuthSettingMsg") Then
                                    pHash = fileHash.Item("RegistUserAuthSettingMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("CreateUserBoxMsg") Then
                                    pHash = fileHash.Item("CreateUserBoxMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("CreateUserBoxStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("SetUserAuthDataMsg") Then
                                    pHash = fileHash.Item("SetUserAuthDataMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserAuthDataStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("DeleteUserAuthDataMsg") Then
                                    pHash = fileHash.Item("DeleteUserAuthDataMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserAuthDataStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("SetSMimeMsg") Then
                                    pHash = fileHash.Item("SetSMimeMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetSMimeStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("DeleteSMimeMsg") Then
                                    pHash = fileHash.Item("DeleteSMimeMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteSMimeStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("SetPhotoDataMsg") Then
                                    pHash = fileHash.Item("SetPhotoDataMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPhotoDataStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("SetAbbrMsg") Then
                                    pHash = fileHash.Item("SetAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetAbbrStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("DeleteAbbrMsg") Then
                                    pHash = fileHash.Item("DeleteAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteAbbrStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("SetGroupAbbrMsg") Then
                                    pHash = fileHash.Item("SetGroupAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetGroupAbbrStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("DeleteGroupAbbrMsg") Then
                                    pHash = fileHash.Item("DeleteGroupAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteGroupAbbrStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("DeleteProgramKeyMsg") Then
                                    pHash = fileHash.Item("DeleteProgramKeyMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteProgramKeyStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                ElseIf fileHash.ContainsKey("SetProgramKeyMsg") Then
                                    pHash = fileHash.Item("SetProgramKeyMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetProgramKeyStatusMsg"), pHash.Item(oSetPackageDataStatus.CurrentID).ToString))
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Every status report restarts the countdown at 50, even when parsing
                        ' fails, so the polling loop gives up only after 50 silent polls of 3
                        ' seconds, about 150 seconds.
                        m_CountDownValue = Convert.ToInt32(50)
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' デバイスアドレス帳情報書き込み処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection, ByVal oRegistProgramList As CProgramKeyCollection) As Boolean
            Dim m_DevNetDescription As DataModels.DeviceNetDescription = Nothing
            Try
                ' A new FileID table and a FileID of 0 start each package. The status callback
                ' relies on this table to name each file's operation.
                Me.m_HashTableFileID = New Hashtable
                Dim oAddSmimeList As CSMimeSettingList = Nothing
                Dim oDelSmimeList As CSMimeSettingList = Nothing
                Dim oAddGroupList As CSMimeSettingList = Nothing
                Dim oDelGroupList As CSMimeSettingList = Nothing
                ' S/MIME 設定の追加／削除用リストを作成する
                Me.getSetAbbrSmimeListForPackage(oRegistAbbrList, oAddSmimeList, oDelSmimeList)
                Me.getSetProgramSmimeListForPackage(oRegistProgramList, oAddGroupList, oDelGroupList)
                ' updateForVersion adjusts the edited DeviceData entries for the device's OAP
                ' version before they are packaged.
                Me.updateForVersion()
                Me.m_FileID = 0
                m_DevNetDescription = New DataModels.DeviceNetDescription()
                m_DevNetDescription.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)
                Me.m_ReceivedRptCallback = False
                ' A new manager is created for each package, with its callback timeout set from
                ' CALLBACK_TIMEOUT in seconds.
                m_DevReqManager = DevReqManagerFactory.CreateInstance

                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

                ' SSL use follows the request channel and selects the matching callback port. The
                ' same port is passed again when the callbacks are removed in Finally.
                If m_Req.UseSSL Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If

                ' The certificate path is built under the local application data folder from fixed
                ' folder names.
                Dim strImportCertPath As String = IO.Path.DirectorySeparatorChar & "SYVOZA JALNEVO" & IO.Path.DirectorySeparatorChar & "PSDA"
                Dim strCommonAppDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                strCommonAppDataFolder = strCommonAppDataFolder & strImportCertPath
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strCommonAppDataFolder)
                ' Both report messages are routed to DevRptCallBack for this device's address on
                ' the chosen port, before any package item is sent.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), m_DevNetDescription, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), m_DevNetDescription, m_CurrentCallbackPort)

                'プログラムキーのS/MIME削除
                If Not Me.DeleteProgramKeySmimeByPackage(oDelGroupList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'アバブリのS/MIME削除
                If Not Me.DeleteAbbrSmimeByPackage(oDelSmimeList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'プログラムスキーの削除(delete_programkey)
                If Not Me.DeleteProgramKeyByPackage(Me.m_nProgramKeyExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'グループアバブリの削除(delete_groupabbr)
                If Not Me.DeleteGroupAbbrByPackage(Me.m_nGroupAbbrExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                'アバブリの削除(delete_abbr)
                If Not Me.DeleteAbbrByPackage(Me.m_nAbbrExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                'アバブリの追加
                'アバブリの書き込み(set_abbr)
                If Not Me.WriteAbbrByPackage(Me.m_nAbbrExecutedCount, oRegistAbbrList, 0) Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If
                '写真の書き込み(set_photo)
                If Not Me.WriteAbbrPhotoDataByPackage() Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ' 2013.02.06 処理順を調整
                'グループアバブリの追加
                If Not Me.WriteGroupAbbrByPackage() Then
                    Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False

                End If

                'プログラムキーの追加
                'プログラムスキーの書き込み(set_programkey)
                If Not Me.WriteProgramKeyByPackage(oRegistProgramList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False

                End If

                'Abbr-Smimeの追記
                If Not Me.WriteAbbrSmimeByPackage(oAddSmimeList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'PgrKey-Smimeの追記
                If Not Me.WriteProgramKeySmimeByPackage(oAddGroupList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                '書き込み終了を通知するパケット送信前にフラグを初期化
                m_PackageWriteResult = True
                'パッケージ書き込み終了の送信
                WriteStartByPackage()

                'パケットの受信
                'コールバック待機
                Const TIMEOUT As Integer = 7200
                ' The loop polls every 3 seconds for at most 7200 rounds, six hours. Each round
                ' raises progress and lowers the countdown, which status reports restart. At 0 the
                ' outcome becomes False. Example: with no reports at all the loop stops after 50
                ' rounds, about 150 seconds.
                Me.m_CountDownValue = Convert.ToInt32(50)
                For i As Integer = 1 To TIMEOUT
                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    End If
                    Me.RaiseProgressEvent(Me.m_ProgressValue)
                    Me.m_CountDownValue -= 1
                    If Me.m_CountDownValue <= 0 Then
                        Me.m_PackageWriteResult = False
                        Exit For
                    End If
                    Threading.Thread.Sleep(3 * 1000)

                Next i

                ' Returns the shared outcome, as set by the callbacks or forced False by the
                ' countdown.
                Return m_PackageWriteResult

            Catch ex As Exception
                Return False
            Finally
                'ここで破棄する必要がある。でないと gc されてしまう。

                Try
                    ' Removing both callbacks ends report handling for this package. Errors during
                    ' removal are ignored, and the manager is dropped either way.
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", m_DevNetDescription, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", m_DevNetDescription, m_CurrentCallbackPort)
                        Catch ex As Exception

                        End Try
                    End If

                Catch ex As Exception

                End Try

                m_DevReqManager = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Adapts the edited address data to the device's OAP version before a package write. It
        ''' records which abbreviation and group numbers are fax destinations so UpdateProgramKey
        ''' can use them. Unless the device's maximum Ifax resolution is UltraSuperFine, every Ifax
        ''' abbreviation and program key gets its 600×600 capability set to "false".
        ''' </summary>
        Private Sub updateForVersion()
            Dim availableOap4 As Boolean = True
            Dim bolAbbrResol600_600 As Boolean 'True:Support
            If "UltraSuperFine".Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                bolAbbrResol600_600 = True
            End If
            Dim lstFaxAbbr As New System.Collections.Specialized.StringCollection
            Dim lstFaxGroupAbbr As New System.Collections.Specialized.StringCollection
            For Each abbr As CAbbr In Me.m_targetDevice.DeviceData.Address.AbbrCollection
                CVersionConvertUtility.UpdateAbbr(abbr, Me.m_OapVersion)
                If CVersionConvertUtility.IsFaxAddress(abbr) Then
                    ' Numbers are normalised through Convert.ToInt32, so "005" is stored as "5"; a
                    ' non-numeric number throws.
                    lstFaxAbbr.Add(Convert.ToInt32(abbr.AbbrNo).ToString)
                End If
                If Not bolAbbrResol600_600 AndAlso
                   "Ifax".Equals(abbr.SendConfiguration.AddressInfo.SendMode) Then
                    abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            Next
            ' Groups are updated after every abbreviation has been converted, and UpdateGroup
            ' receives the converted abbreviation collection.
            CVersionConvertUtility.UpdateGroup(Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, Me.m_targetDevice.DeviceData.Address.AbbrCollection, Me.m_OapVersion)
            For Each gabbr As CGroupAbbr In Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection
                If gabbr.SendGroup = "Fax" Then
                    lstFaxGroupAbbr.Add(Convert.ToInt32(gabbr.GroupAbbrNo).ToString)
                End If
            Next
            For Each pgr As CProgramKey In Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection
                CVersionConvertUtility.UpdateProgramKey(pgr, lstFaxAbbr, lstFaxGroupAbbr, Me.m_OapVersion, availableOap4)
                If Not bolAbbrResol600_600 AndAlso
                   "Ifax".Equals(pgr.SendConfiguration.AddressInfo.SendMode) Then
                    pgr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            Next
        End Sub

        ' 2012.02.16 差分書込みのみに戦略を変更
        Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
            ' Package form of WriteAuthData, with the same conflict and simple-mode checks. The
            ' auth setting and public user are written directly; tracks, users, credential data
            ' and private boxes are queued as package items. Counter clearing and the
            ' operation-level write run only after the final report arrives. Unlike WriteAuthData,
            ' it does not call GetAuthData first and uses the ForPackage list builders.
            Dim m_DevNetDescription As DataModels.DeviceNetDescription = Nothing
            If Not Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            '２：５　認証を行わない設定の場合、ユーザ情報は削除する
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse
               m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then

                '基本設定が簡易設定になっている場合は、簡易安全設定で設定できる組み合わせになっていること
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            '③　認証を行うモードの場合
            Dim bolIsLocal As Boolean = True

            If (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                bolIsLocal = False
            End If

            Dim oRegistRegistedUserBiometric As CUserInfoCollection = Nothing
            Dim oDeleteRegistedUserBiometric As CUserInfoCollection = Nothing
            Dim oRegistRegistedUserIcCard As CUserInfoCollection = Nothing
            Dim oDeleteRegistedUserIcCard As CUserInfoCollection = Nothing
            Dim registUserList As CUserInfoCollection
            Dim oRegistPublicUser As CUserInfo
            Dim oRegistTrack As CTrackInfoCollection
            Dim oAppendUserList As CUserInfoCollection
            Dim oTmpRegistUserList As CUserInfoCollection
            Dim oDeleteTrackList As CTrackInfoCollection
            Dim oDeleteUserList As CUserInfoCollection
            Dim oRegistBoxList As CUserBoxList

            Try
                ' A new FileID table and a FileID of 0 start the package, as in
                ' WriteAddressDataByPackage, before the callbacks are registered.
                Me.m_FileID = 0
                Me.m_HashTableFileID = New Hashtable
                m_DevNetDescription = New DataModels.DeviceNetDescription()
                m_DevNetDescription.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)
                Me.m_ReceivedRptCallback = False
                m_DevReqManager = DevReqManagerFactory.CreateInstance

                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

                If m_Req.UseSSL Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If

                Dim strImportCertPath As String = IO.Path.DirectorySeparatorChar & "SYVOZA JALNEVO" & IO.Path.DirectorySeparatorChar & "PSDA"
                Dim strCommonAppDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                strCommonAppDataFolder = strCommonAppDataFolder & strImportCertPath
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strCommonAppDataFolder)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), m_DevNetDescription, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), m_DevNetDescription, m_CurrentCallbackPort)

                registUserList = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice)

                'PublicUserの設定
                oRegistPublicUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)

                'Trackの設定
                oRegistTrack = CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)

                'Addの設定
                oAppendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)

                'バイオメトリック認証ユーザの場合
                If bolIsBioMetric Then

                    'バイオメトリック認証
                    '登録ユーザの合成を行う

                    oRegistRegistedUserBiometric = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                    ' In this method the biometric lists are built whenever the auth method is
                    ' biometric, without the Au102 device-type test that WriteAuthData applies.
                    oDeleteRegistedUserBiometric = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)

                    If bolIsIcCard Then
                        oRegistRegistedUserIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                        oDeleteRegistedUserIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                    End If
                Else
                    If bolIsIcCard Then
                        oRegistRegistedUserIcCard = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                        oDeleteRegistedUserIcCard = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                    End If

                End If

                ' The list is emptied after the credential lists are built from it. Users are
                ' queued from the ForPackage list that omits IC card data.
                registUserList.Clear()

                oTmpRegistUserList = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)

                'Userの設定
                oDeleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)

                'Trackの削除
                oDeleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                '新しい認証設定を書き込み
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered AndAlso
                   Not Me.WriteDevicePermanentSetting_Authentication() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' B02 AuthSetting takes a copy of the edited setting after the optional write, as
                ' in WriteAuthData.
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

                'Publicの書き込み
                If Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso
                    Not Me.WritePublicUser Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    '処理は中断しない
                End If

                'Track設定を削除
                Dim iTrackCount As Integer
                ' The same iTrackCount variable goes to track deletion and then to track writing;
                ' iUserCount is shared in the same way between user deletion and user writing.
                If Not DeleteTrackByPackage(oDeleteTrackList, iTrackCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                ' 4. Track設定の有効・無効が変わる場合には、認証・帳票出力で利用される。

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '6.1 追記あるいは変更が行われた場合には「Track設定（書き込み）」電文送信を行う。
                    '6.3　Append 処理を行う。

                    If Not WriteTrackByPackage(oRegistTrack, iTrackCount, 0) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If

                'ユーザーを全て削除する
                Dim iUserCount As Integer
                If Not DeleteUserByPackage(oDeleteUserList, iUserCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(oTmpRegistUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    'User設定を書き込み
                    If Not WriteUserByPackage(oTmpRegistUserList, iUserCount, 0) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' 生体情報の場合のみ必要な動作
                    If bolIsBioMetric Then
                        'ユーザー番号の更新
                        CAuthDataUtility.UpdateAuthNo(oTmpRegistUserList, oRegistRegistedUserBiometric)
                    End If

                    ' ICカードの場合のみ必要な動作
                    If bolIsIcCard Then
                        'ユーザー番号の更新
                        CAuthDataUtility.UpdateAuthNo(oTmpRegistUserList, oRegistRegistedUserIcCard)
                    End If

                    ' 生体情報の場合のみ必要な動作
                    If bolIsBioMetric Then
                        ' 12. 必要に応じて（例えば、上書き時とかの適切な状況）、単体認証情報の「削除」と「追記・変更」を行う。この処理は任意のタイミングで実施可能である。

                        ' 上書き前のユーザ情報を削除する
                        If Not DeleteUserAuthDataByPackage(oDeleteRegistedUserBiometric) Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        ' 上書き後のユーザ情報を登録する
                        If Not WriteUserAuthDataByPackage(oRegistRegistedUserBiometric) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    ' ICカードの場合のみ必要な動作
                    If bolIsIcCard Then
                        ' 12. 必要に応じて（例えば、上書き時とかの適切な状況）、単体認証情報の「削除」と「追記・変更」を行う。この処理は任意のタイミングで実施可能である。
                        ' 上書き前のユーザ情報を削除する

                        If Not DeleteUserAuthDataByPackage(oDeleteRegistedUserIcCard) Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        ' 上書き後のユーザ情報を登録する
                        If Not WriteUserAuthDataByPackage(oRegistRegistedUserIcCard) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If

                End If
                ' 11. この時点で、認証設定とユーザー・トラック設定がデバイスに書き込まれたことになる。

                If Me.m_CreateUserBoxAuto AndAlso
                   Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    'Private Box新成処理
                    Dim lstNewBoxName As System.Collections.ArrayList

                    lstNewBoxName = New System.Collections.ArrayList()

                    oRegistBoxList = CAuthDataUtility.CreateRegistBoxList(oAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, lstNewBoxName)

                    If Not CreateUserPrivateBoxByPackage(oRegistBoxList, Me.m_BoxNameToUserName) Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If


                '書き込み終了を通知するパケット送信前にフラグを初期化
                m_PackageWriteResult = True
                'パッケージ書き込み終了の送信
                WriteStartByPackage()

                'パケットの受信
                'コールバック待機
                Const TIMEOUT As Integer = 7200
                ' Same 3-second polling with a 50-round countdown as the address package. Here,
                ' running out returns False at once, which skips counter clearing and the
                ' operation-level write.
                Me.m_CountDownValue = Convert.ToInt32(50)
                For i As Integer = 1 To TIMEOUT
                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    End If
                    Me.RaiseProgressEvent(Me.m_ProgressValue)
                    Me.m_CountDownValue -= 1
                    If Me.m_CountDownValue <= 0 Then
                        Return False
                    End If
                    Threading.Thread.Sleep(3 * 1000)

                Next i

                ' Counters are cleared only after the final report has arrived, using the same
                ' track and user lists that were queued in the package.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not ClearTrackCounter(oRegistTrack) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not ClearUserCounter(oTmpRegistUserList) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' The operation level is written last, and its modified state is stored in
                ' IsModedOperation for the address pass, as in WriteAuthData.
                IsModedOperation = Me.isModifiedOperationLevel
                If IsModedOperation AndAlso
                   Not Me.WriteOperationLevelSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Finally
                registUserList = Nothing
                oRegistPublicUser = Nothing
                oRegistTrack = Nothing
                oRegistBoxList = Nothing
                oRegistRegistedUserBiometric = Nothing
                oRegistRegistedUserIcCard = Nothing
                oDeleteRegistedUserBiometric = Nothing
                oDeleteRegistedUserIcCard = Nothing
                oDeleteUserList = Nothing
                oDeleteTrackList = Nothing
                oAppendUserList = Nothing
                RaiseEvent NextDevice("")

                Try
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", m_DevNetDescription, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", m_DevNetDescription, m_CurrentCallbackPort)
                        Catch ex As Exception

                        End Try
                    End If

                Catch ex As Exception

                End Try

                m_DevReqManager = Nothing
            End Try

            ' Returns the outcome reported by the callbacks. A failed item report still lets the
            ' counter and operation-level steps above run before False is returned.
            Return m_PackageWriteResult

        End Function
        ''' <summary>
        ''' Countdown for the package polling loops. It is set to 50 before waiting, set back to 50
        ''' by each status report and lowered by one on each 3-second poll.
        ''' </summary>
        Private m_CountDownValue As Integer
        ''' <summary>
        ''' Target and executed count pairs for each item kind. DevRptCallBack sets several of the
        ''' executed counts to the target minus the number of errors reported for that kind.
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
        ''' ボックス削除モード
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

    End Class
End Namespace
