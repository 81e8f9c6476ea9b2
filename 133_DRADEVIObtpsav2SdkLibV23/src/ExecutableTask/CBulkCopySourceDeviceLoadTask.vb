' Loads the source device for a bulk copy. It first reads the local device file with the crypto
' key. When the management info asks for any function to be loaded from the device, it then
' connects, confirms SSL, logs in and reads scan, admin, authentication, address and box data.
' Execute drives the task: it calls LoadDeviceInfo, merges the device-read sections into a copy of
' the local data, writes that back to the local file and raises TaskEnd. LoadDeviceInfo shares
' m_targetDevice, m_DeviceManagementInfo and LastError with the base sequence, and its Finally
' turns LastError into ErrorCode, then logs out and disconnects. Callers read the outcome through
' ExecuteResult, ErrorCode, Device and DeviceDataList; the last two convert the result to the V20
' data object.
Imports System.Threading

Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence

Namespace ExecutableTask
    ''' <summary>
    ''' Runs as one IExecutableTask whose outcome is reported through properties and events rather
    ''' than return values or exceptions.
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

#Region "IExecutableTask実装"
        Public Event OnProgress As OnProgressEventHandler
        ''' <summary>
        ''' Result handed to callers: a copy of the local device, with the sections read from the
        ''' device copied over it after a successful device load.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Passed to both LoadLocalFile and WriteToLocalFile, so the stored file is read and
        ''' rewritten with the same key.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Stays False until Execute assigns it; an exception swallowed in Execute leaves whatever
        ''' value was last assigned.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Stores the key for local file access; the log and data folders go to the base sequence.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, _
                       ByVal logFileName As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey

            ' Any logger the base constructor left open is closed and dropped, so this task logs
            ' only to the file named by logFileName inside the base log folder.
            If myLogger IsNot Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If
            m_LogFileName = logFileName
            myLogger = New CFileLogger(m_LogFolder, m_LogFileName)
        End Sub

        ''' <summary>
        ''' Any exception is swallowed by the empty Catch, and TaskEnd is raised in Finally on every
        ''' path, so listeners always learn that the task finished and must check ExecuteResult and
        ''' ErrorCode for the outcome.
        ''' </summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            Dim l_Result As Boolean
            Try
                ' Lets pending window messages be processed before the first progress report.
                Application.DoEvents()
                RaiseEvent NextProgress(10)
                ' The local copy is read first in both branches; it can come back as Nothing,
                ' which is why the SysObjectId line and both branches test for it.
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                ' 2012/03/06 RC追加項目 >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
                ' 追加要件対応：
                '     C1CS02 複写元のヘッダ情報の復元
                '     SDK未導入状態でも参照ボタン押下後、“デバイス名/機種名/シリアル番号/デバイス種別”は複写できる
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
                ' 2012/03/06 RC追加項目 <<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
                If (m_DeviceManagementInfo.IsLocalFileManagement) Then
                    If m_targetDevice Is Nothing Then
                        l_Result = False
                        m_ExecuteResult = False
                    Else
                        l_Result = True
                        m_ExecuteResult = True
                    End If
                    ' 最新のセッティングを読み込み対応 2011/11/08 START.
                    m_ResultDevice = m_targetDevice.Copy
                    ' 最新のセッティングを読み込み対応 2011/11/08 END.
                Else
                    ' For a device-managed entry a missing local file is replaced by an empty
                    ' CDevice, so the device load has an object to fill and m_ResultDevice is set
                    ' in this branch.
                    If m_targetDevice Is Nothing Then
                        m_targetDevice = New CDevice
                    End If
                    ' 最新のセッティングを読み込み対応 2011/11/08 START.
                    m_ResultDevice = m_targetDevice.Copy
                    ' 最新のセッティングを読み込み対応 2011/11/08 END.
                    'ESU/Server連携対応_2012/4/16_Start
                    'デバイスからの読込実行してる場合(下記ifの内部)でA0｢管理者」B02｢機器設定」,B02｢ネットワーク」,B02「個別機能」,B02「認証」,B02｢アドレス帳｣,B02｢ボックス｢の場合のみデバイスから読み込む
                    m_LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                    ' True when F1, F2 or F3 is set to load from the device; otherwise no
                    ' connection is made, the local data is the result and ExecuteResult is True.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then
                        m_ExecuteResult = LoadDeviceInfo()
                        If m_ExecuteResult Then
                            ' Only sections read from the device overwrite the local copy: admin
                            ' settings always, authentication only for F2 from the device,
                            ' addresses and the permanent scan setting only for F3 from the
                            ' device. Example: F1 from the device and F3 not from the device keeps
                            ' the local address book but takes the device admin settings.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.F2_Wsdl) Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.F3_LocalTab) Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If
                            ' DeviceData gets the whole device-read B02 block, unlike
                            ' DeviceDataB02 above, which mixes local and device sections.
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                            ' Persists the merged result so the next local load starts from the
                            ' latest device settings; skipped when the device load failed, leaving
                            ' the local file unchanged.
                            CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If
                    Else
                        m_ExecuteResult = True
                    End If
                    'ESU/Server連携対応_2012/4/16_End
                End If
                'Authenticationのみの場合は認証方式のチェック
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.F2_Wsdl).DoLoad = True Then
                    ' After either branch, a task that loads authentication fails when the
                    ' resulting simple authentication mode is None, and the management info is
                    ' marked NoAuth. This runs whatever the load source, unlike the device-only
                    ' CONFLICT_AUTHDATA check in LoadDeviceInfo.
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None OrElse _
                       m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.NoAuth
                    End If
                End If
            Catch ex As Exception
            Finally
                RaiseEvent TaskEnd()
            End Try
        End Sub
        ''' <summary>
        ''' Runs the device session in a fixed order: connect, SSL confirmation, login, WSDL info,
        ''' scan settings, admin data, then the optional authentication, address and box reads, each
        ''' needing the open, logged-in session. Returns True only when every step succeeds; any
        ''' False or exception still passes through the Finally, which maps LastError to ErrorCode
        ''' and closes the session.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean
            LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            LastSdkError = 1    'DeviceIPAddressがセットされている
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice
            End If
            ' Progress goes 20, 30, 50, 80, 90 and finally 100 in the Finally, even when a step
            ' fails.
            RaiseEvent NextProgress(20)
            Try
                If Not Connect(m_DeviceManagementInfo) Then
                    GetLastOpenApiError()   'Error詳細を取得
                    ' Only PasswordMismatch leads to the settings dialog and a single retry; other
                    ' connect errors end the load with CONNECT.
                    If LastOapError_ErrorDetails.Equals(SdkLibV23.ComSequence.COapError.PasswordMismatch) Then
                        ' The settings dialog edits the management info; the copy it returns
                        ' replaces the current one before the single retry.
                        Dim cs As New SdkLibV23.Gui.FCommunicationSetting()
                        cs.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        If cs.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                        m_DeviceManagementInfo = cs.DeviceManagementInfoData
                        If Not Connect(m_DeviceManagementInfo) Then
                            LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' Both SSL branches show a modal dialog the user must accept; declining either one
                ' ends the load as USER_CANCEL before any login.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    Dim bres As Boolean = GetDevSSLCertificate()
                    Dim sslWd As New SdkLibV23.Gui.FSSLWarning
                    progressSuspend()
                    sslWd.DeviceName = m_DeviceManagementInfo.RegisterName
                    sslWd.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    sslWd.ModelName = m_DeviceManagementInfo.ModelName
                    sslWd.GroupName = m_DeviceManagementInfo.GroupName
                    ' The certificate fields are read from m_targetDevice after
                    ' GetDevSSLCertificate has run, so that call has to stay before these lines.
                    sslWd.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    sslWd.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    sslWd.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    If sslWd.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Yes Then
                        ' ConfirmedSsl is set only when the user answers Yes.
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True	'HTTPS通信の可否を設定する
                    Else
                        progressResume()
                        LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    sslWd.Dispose()
                    sslWd = Nothing
                    progressResume()
                ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then	'SSL通信がOFFの場合、機器状態にかかわらず、ダイアログを表示する。
                    progressSuspend()
                    Dim SslNoneForm As New SdkLibV23.Gui.FSSLNone
                    SslNoneForm.RegisterName = m_DeviceManagementInfo.RegisterName
                    SslNoneForm.IpAddress = m_DeviceManagementInfo.HostAddress
                    SslNoneForm.GroupName = m_DeviceManagementInfo.GroupName
                    SslNoneForm.ModelName = m_DeviceManagementInfo.ModelName
                    '   2012/01/17-SSL無効装置の場合のメッセージ表示不具合対応	MODIFY	BEGIN
                    Dim sslNoneResult As Windows.Forms.DialogResult = SslNoneForm.ShowDialog(m_Parent)
                    SslNoneForm.Dispose()
                    ' Only OK continues; closing the dialog any other way counts as a cancel. The
                    ' result is captured before Dispose, so the form is released on both outcomes.
                    If sslNoneResult <> Windows.Forms.DialogResult.OK Then
                        '   2012/01/17-SSL無効装置の場合のメッセージ表示不具合対応	MODIFY	END
                        progressResume()
                        LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                '認証設定
                For i As Integer = 0 To 1
                    ' At most two login attempts: a first failure opens the admin password dialog
                    ' and retries with the edited info, and a second failure ends with LOGIN.
                    ' Example: a wrong stored password followed by a correct entry in the dialog
                    ' succeeds on the i = 1 pass.
                    If Not Login(m_DeviceManagementInfo) Then
                        If i = 1 Then
                            LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                            Return False
                        End If
                        'パスワード認証
                        Dim pwview As New SdkLibV23.Gui.AdminPasswordInputView
                        pwview.DeviceManagementInfo = m_DeviceManagementInfo
                        progressSuspend()
                        If pwview.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            m_DeviceManagementInfo = pwview.DeviceManagementInfo
                            progressResume()
                        End If
                    Else
                        Exit For
                    End If
                Next

                ' Optional pause of AFTER_LOGIN_WAIT milliseconds; the same wait also precedes
                ' Logout and DisConnect.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                GetWsdlInf()

                'Wsdl情報を取得する
                RaiseEvent NextProgress(30)
                ' Only the scan-settings failure sets LastError here. GetAdminDataCommon,
                ' GetAuthData, GetAddressData and GetBoxData return False without this method
                ' setting one, so their ErrorCode comes from whatever LastError they leave, with
                ' Common_OTHER_ERROR for any value not listed in the Finally.
                If Not GetScanSetting() Then
                    LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If
                'A0管理者データを取得する
                If Not GetAdminDataCommon() Then
                    Return False
                End If
                RaiseEvent NextProgress(50)
                '認証を取得する
                Dim l_LoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.F2_Wsdl)
                ' Authentication is read only when F2 loads from the device; a read that yields
                ' simple mode None is reported as CONFLICT_AUTHDATA, which the Finally maps to
                ' Load_AUTH_CONFLICT_AUTHDATA.
                If l_LoadConfig.DoLoad AndAlso l_LoadConfig.LoadOption = CEnumDefine.ELoadOption.Device Then
                    If Not GetAuthData() Then
                        Return False
                    Else
                        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                            Return False
                        End If
                    End If
                End If
                RaiseEvent NextProgress(80)
                '宛先を取得する
                Dim l_LoadConfigF3 As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.F3_LocalTab)
                ' Addresses are read only when F3 loads from the device.
                If l_LoadConfigF3.DoLoad AndAlso l_LoadConfigF3.LoadOption = CEnumDefine.ELoadOption.Device Then
                    If Not GetAddressData() Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(90)
                'Begin Add ver1.1
                'ボックス数を取得
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.F3_LocalTab) OrElse _
                    m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.F2_Wsdl) Then
                    ' The box count comes from the admin data read by GetAdminDataCommon above, so
                    ' this step must stay after it. If the conversion throws, the Catch sets
                    ' Common_OTHER_ERROR and the function returns False.
                    If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                        Return False
                    End If
                End If
                'End Add ver1.1
                Return True
            Catch ex As Exception
                ' An exception from any step ends up here and falls through to the final Return
                ' False; the Finally may then replace this code if LastError was already set.
                m_ErrorCode = IExecutableTask.EErrorCode.Common_OTHER_ERROR
            Finally
                Try
                    RaiseEvent NextProgress(100)

                    ' LastError is mapped after the Try body and the Catch, so a specific failure
                    ' code takes precedence over the generic one set in Catch.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.Load_AUTH_CONFLICT_AUTHDATA
                            Case ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.Common_CENCELED_BY_OPERATOR
                            Case ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.Common_CONNECT_ERROR
                            Case ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.Common_LOGIN_ERROR
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.Common_OTHER_ERROR
                        End Select
                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' Logout and DisConnect run on every exit, including success, cancellation and
                    ' exceptions, each optionally preceded by the login wait.
                    Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    DisConnect()
                    Try
                        ' The task's logger is closed at the end of each device load.
                        If myLogger IsNot Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try
                    ' Drops the base sequence's SDK reference once disconnected.
                    m_sdk = Nothing
                Catch ex As Exception
                End Try
            End Try
            ' Reached only after the Catch, since every other path returns inside the Try.
            Return False
        End Function
        ''' <summary>
        ''' Builds a new V20 object from m_ResultDevice on each read, then replaces its B02 block
        ''' with a separately converted copy. The setter ignores the value, so the result changes
        ''' only through Execute.
        ''' </summary>
        Property Device() As DataObject.CDevice Implements IExecutableTask.Device
            Get
                Dim l_Result As DataObject.CDevice
                l_Result = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
                l_Result.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(m_ResultDevice.DeviceDataB02)
                Return l_Result
            End Get
            Set(ByVal Value As DataObject.CDevice)
            End Set
        End Property
        ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
        ''' <summary>
        ''' Owner of every dialog and the form disabled by progressSuspend; it must be set before
        ''' Execute whenever a device load, and with it a dialog, can occur.
        ''' </summary>
        Private m_Parent As Form
        Property Parent() As Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property
        ''' <summary>
        ''' Raised with False when a dialog opens and True when it closes, so listeners can hold
        ''' their progress display meanwhile.
        ''' </summary>
        Event PauseProgress(ByVal [resume] As Boolean) Implements IExecutableTask.PauseProgress
        Event TaskEnd() Implements IExecutableTask.TaskEnd

#End Region
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' Raised with 10 from Execute and with 20 to 100 from LoadDeviceInfo.
        ''' </summary>
        Event NextProgress(ByVal percantage As Double) Implements IExecutableTask.NextProgress

        ''' <summary>
        ''' True when any of F1, F2 or F3 is configured to load from the device; this decides
        ''' whether Execute opens a device session at all.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            'デバイスからの読込実行してる場合(下記ifの内部)で
            '| F1	A0管理者 |	B02｢機器設定」| 	B02｢ネットワーク」| をデバイスから読み込む
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.F1_Admin) Then Return True
            ' F2	B02「個別機能」| 	B02「認証」	| をデバイスから読み込む
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.F2_Wsdl) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.F3_LocalTab) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' A function loads from the device only when it is both selected by DoLoad and has
        ''' LoadOption Device; a selected function with another option keeps its local data.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim l_LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If l_LoadConfig.DoLoad AndAlso l_LoadConfig.LoadOption = CEnumDefine.ELoadOption.Device Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Suspend and resume toggle in mirror order: suspend notifies first and then disables the
        ''' parent, resume enables first and then notifies.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub
        Private m_LogFileName As String
        Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' Left at its default after success; set only in LoadDeviceInfo's Catch or Finally, or
        ''' through the property.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode

        'ErrorCode：エラーコード
        Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property


        Private m_DeviceDataList() As DataObject.IDevice
        ''' <summary>
        ''' Built once on first read and cached: index 0 holds a copy of the V23 result, index 1 the
        ''' V20 conversion with its converted B02 block. Later Execute runs do not refresh it unless
        ''' the list is set back to Nothing.
        ''' </summary>
        Public Property DeviceDataList() As DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                If m_DeviceDataList Is Nothing Then
                    ' An upper bound of 1 gives exactly two slots.
                    ReDim m_DeviceDataList(1)
                    m_DeviceDataList(0) = m_ResultDevice.Copy
                    Dim l_V20Device As New DataObject.CDevice
                    l_V20Device = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(m_ResultDevice).Copy
                    l_V20Device.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(m_ResultDevice.DeviceDataB02).Copy
                    m_DeviceDataList(1) = l_V20Device
                End If
                Return m_DeviceDataList
            End Get
            Set(ByVal Value As DataObject.IDevice())
                m_DeviceDataList = Value
            End Set
        End Property
        ''' <summary>
        ''' Linear search comparing each entry's Key with Equals; returns the first match or
        ''' Nothing. It walks the field, not the property, so the list has to have been built first,
        ''' by reading or setting DeviceDataList.
        ''' </summary>
        Function GetDevice(ByVal key As String) As DataObject.IDevice Implements IExecutableTask.GetDevice
            For Each l_Device As DataObject.IDevice In m_DeviceDataList
                If l_Device.Key.Equals(key) Then
                    Return l_Device
                End If
            Next
            Return Nothing
        End Function
#Region "イベントデータを渡すためのクラス"
        ''' <summary>
        ''' Signature for OnProgress, whose percentage is an Integer, unlike the Double of
        ''' NextProgress.
        ''' </summary>
        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
#End Region
    End Class
End Namespace
