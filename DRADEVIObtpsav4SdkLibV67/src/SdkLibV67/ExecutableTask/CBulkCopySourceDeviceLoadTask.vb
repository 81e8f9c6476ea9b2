' Loads the settings of a bulk copy's source device, either from the local file read with the
' crypto key or live from the device, and hands the result out in many data-object formats.
' Execute reads the local file first. When the device is managed by local file, that copy is the
' result. Otherwise LoadDeviceInfo connects, asks the user to confirm the transport, logs in and
' fills m_targetDevice, and Execute merges the chosen sections into m_ResultDevice and writes it
' back to the file. Callers read ExecuteResult and ErrorCode once TaskEnd fires, then read the
' data through Device or DeviceDataList, which convert m_ResultDevice when read. Parent must be
' set before Execute whenever a dialog can appear, because pausing progress disables that form.
Imports DataObject_V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DataConvert_V67 = DRADEVIO.bt.psa.v4.DataConvertV67
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports System.Convert
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui

Namespace SdkLibV67.ExecutableTask
    ''' <summary>
    ''' Load task for the source device of a bulk copy. The result is kept in V67 form and handed
    ''' out as V20 through Device, or as every supported older format through DeviceDataList.
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

        ''' <summary>
        ''' Appearance and feature options, read once in the constructor from the option file; every
        ''' conversion that starts from V67 data in Device and DeviceDataList takes it as an
        ''' argument.
        ''' </summary>
        Private m_AppOption As InterfaceDefine.AppOption.CAppOption
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' The object callers receive. It starts as the local file's contents, and Execute replaces
        ''' it one section at a time with what the device returned, so sections not loaded from the
        ''' device keep their saved values.
        ''' </summary>
        Private m_ResultDevice As DataObject_V67.CDevice
        ''' <summary>
        ''' The same key is used both to read the local file at the start of Execute and to write
        ''' the merged result back to it.
        ''' </summary>
        Private m_CryptoKey As String

        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String _
                       , ByVal _CryptoKey As String)
            ' The base constructor may already have opened a logger; it is closed and dropped
            ' below so that this task logs only to the file named by logFileName.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            If Me.myLogger IsNot Nothing Then
                Me.myLogger.Close()
                Me.myLogger = Nothing
            End If

            Me.m_LogFileName = logFileName
            ' m_LogFolder was set by the base constructor, so the new logger writes into the same
            ' folder under the caller's file name.
            Me.myLogger = New Logger.CFileLogger(Me.m_LogFolder, Me.m_LogFileName)

            '外観・機能設定ファイル格納パスを取得
            m_AppOption = _
            InterfaceDefine.AppOption.CAppOption.CreateInstance(Gui.Utility.CConst.APPOPTION_FILE_NAME)

        End Sub

        ''' <summary>
        ''' Stays False until Execute assigns it, so an exception thrown before any assignment
        ''' leaves the task reported as failed.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Runs the whole load and always raises TaskEnd from the Finally, even after an exception,
        ''' which the Catch swallows; listeners must judge the outcome from ExecuteResult and
        ''' ErrorCode rather than from an exception.
        ''' </summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            Try
                Dim result As Boolean
                'ローカルファイル取得
                Windows.Forms.Application.DoEvents()
                ' 10 percent marks the start; LoadDeviceInfo continues the same scale with 20, 30,
                ' 50, 80, 90 and 100.
                RaiseEvent NextProgress(10)
                ' The loaded device may be Nothing, and each branch below handles that case.
                Me.m_targetDevice = CLocalFileConctol.LoadLocalFile(Me.m_DataFolder, Me.m_DeviceManagementInfo _
                                                                    , Me.m_CryptoKey)
                If Me.m_targetDevice IsNot Nothing Then
                    ' The loaded copy takes its SysObjectId from the current management info
                    ' rather than keeping the value stored in the file.
                    Me.m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
                End If
                ' Under local file management the device is not contacted, and success depends
                ' only on whether a file copy was loaded.
                If Me.m_DeviceManagementInfo.IsLocalFileManagement Then
                    'ローカルファイル管理
                    If Me.m_targetDevice Is Nothing Then
                        result = False
                        Me.m_ExecuteResult = False
                    Else
                        result = True
                        Me.m_ExecuteResult = True
                    End If
                    Me.m_ResultDevice = Me.m_targetDevice.Copy
                Else
                    'ローカルファイル非管理
                    '追加・上書き
                    If Me.m_targetDevice Is Nothing Then
                        'ローカルファイルがない
                        Me.m_targetDevice = New DataObject_V67.CDevice
                    End If
                    ' The result starts from the local data or from an empty device; only the
                    ' sections loaded from the device are replaced below.
                    Me.m_ResultDevice = Me.m_targetDevice.Copy

                    ' Cleared before any device access so that an error left by an earlier run is
                    ' not reported for this one.
                    Me.m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
                    ' The device is consulted only when at least one of the three functions
                    ' checked by isLoadFromDevice is set to load from the device; otherwise the
                    ' local data stands unchanged and counts as success.
                    If isLoadFromDevice(Me.m_DeviceManagementInfo) Then
                        '機器から取得

                        '各種設定取得
                        Me.m_ExecuteResult = LoadDeviceInfo()
                        ' On failure nothing is merged or written, so the local file keeps its
                        ' previous contents.
                        If Me.m_ExecuteResult Then
                            '固定項目は上書き
                            Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = _
                                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                            ' The authentication section is taken from the device only when user
                            ' auth is set to load from the device; otherwise the copy from the
                            ' local file remains.
                            If isLoadFromDevice(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_USER_AUTH) Then
                                '認証を取得
                                Me.m_ResultDevice.DeviceDataB02.Authentication = _
                                    Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If
                            ' The address book and the scan destination list travel together under
                            ' the address book function. The Scan assignment lands inside the
                            ' admin setting copied just above, so it must stay after that copy or
                            ' the copy would replace it.
                            If isLoadFromDevice(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_ADDRESS_BOOK) Then
                                'アドレス帳とFAX転送先を取得
                                Me.m_ResultDevice.DeviceDataB02.Address = _
                                    Me.m_targetDevice.DeviceDataB02.Address.Copy
                                '宛先表を取得
                                Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = _
                                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If

                            ' DeviceData receives the device's whole DeviceDataB02, not the merged
                            ' result built above.
                            Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy
                            'ローカルファイルに書き込み
                            CLocalFileConctol.WriteToLocalFile(Me.m_ResultDevice, m_DeviceManagementInfo, Me.m_DataFolder, Me.m_CryptoKey)
                        End If
                    Else
                        '変更なし
                        Me.m_ExecuteResult = True
                    End If
                End If

                ' This check runs whether the data came from the device or from the local file,
                ' and it can turn a successful load into a failure. Auth loading switched on with
                ' TrackAccount or None gives CONFLICT_AUTH_DATA. A server-type auth mode
                ' gives CONFLICT_AUTH_SERV.
                If Me.m_DeviceManagementInfo.LoadConfigList.get_ItemByFunction _
                (CEnumDefine.EFunction.FUNC_USER_AUTH).DoLoad Then
                    If Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObject_V67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount OrElse _
                        Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObject_V67.Device.UserAuth.CAuthSetting.EAuthModeSimple.NONE Then
                        ' This changes only ExecuteResult and the management info's FaultStatus;
                        ' LastError and ErrorCode keep whatever LoadDeviceInfo left.
                        Me.m_ExecuteResult = False
                        Me.m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.CONFLICT_AUTH_DATA
                    ElseIf Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        Me.m_ExecuteResult = False
                        Me.m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.CONFLICT_AUTH_SERV
                    End If
                End If

            Catch ex As Exception
            Finally

                ' Raised on every path, including after an exception, when ExecuteResult keeps the
                ' last value it was given.
                RaiseEvent TaskEnd()
            End Try
        End Sub
        ''' <summary>
        ''' Connects, lets the user confirm the transport, logs in, and reads each enabled section
        ''' into m_targetDevice, returning True only when every step succeeds. Each early return
        ''' sets LastError first, and the Finally maps LastError to ErrorCode, logs out and closes
        ''' the logger. An exception lands in the Catch and the function falls through to End
        ''' Function, returning False.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean

            ' Reset so that the Finally maps only errors raised during this call.
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            LastSdkError = 0

            ' Execute always supplies a device, but a direct call may not, and later steps read
            ' m_targetDevice.
            If Me.m_targetDevice Is Nothing Then
                Me.m_targetDevice = New DataObject_V67.CDevice
            End If

            RaiseEvent NextProgress(20)
            Try
                '接続可能確認
                If Not Me.Connect(Me.m_DeviceManagementInfo) Then
                    ' Fetches the Open API error details so that a password mismatch can be told
                    ' apart from other connection failures.
                    Me.GetLastOpenApiError()
                    '接続失敗Open時
                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                        '機器選択失敗(パスワード不一致)パスワードが一致しない場合は再入力要求
                        Dim wdlg As New FCommunicationSetting
                        wdlg.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                        ' Each modal dialog is bracketed by progressSuspend and progressResume,
                        ' and every cancel path resumes before returning so that the parent form
                        ' is enabled again.
                        progressSuspend()
                        If wdlg.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                        ' The dialog hands back management info carrying the new password, and it
                        ' replaces the object used from here on.
                        Me.m_DeviceManagementInfo = wdlg.DeviceManagementInfoData
                        If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                            Me.LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        Me.LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If

                End If
                'SSL通信の場合は警告をする
                If Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    Dim wdlg As New FSSLWarning
                    progressSuspend()
                    wdlg.DeviceName = Me.m_DeviceManagementInfo.RegisterName
                    wdlg.DeviceIPAddress = Me.m_DeviceManagementInfo.HostAddress
                    wdlg.ModelName = Me.m_DeviceManagementInfo.ModelName
                    wdlg.GroupName = Me.m_DeviceManagementInfo.GroupName
                    wdlg.Issuer = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    wdlg.Subject = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    wdlg.Term = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    ' Only Yes continues, and it records ConfirmedSsl on the management info; No,
                    ' Cancel or closing the dialog all end with USER_CANCEL.
                    If wdlg.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Yes Then
                        Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        progressResume()
                        Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    wdlg.Dispose()
                    wdlg = Nothing
                    progressResume()
                ElseIf Not Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    '非SSL警告画面
                    progressSuspend()
                    Dim wdlg As New FSSLNone
                    wdlg.RegisterName = Me.m_DeviceManagementInfo.RegisterName
                    wdlg.IpAddress = Me.m_DeviceManagementInfo.HostAddress
                    wdlg.GroupName = Me.m_DeviceManagementInfo.GroupName
                    wdlg.ModelName = Me.m_DeviceManagementInfo.ModelName
                    If wdlg.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.OK Then
                    Else
                        progressResume()
                        Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If


                ' Two login attempts at most. If the first fails, the user enters the admin
                ' password and the loop tries again. If the second also fails (i = 1), the load
                ' ends with LOGIN, so the prompt appears only once.
                For i As Integer = 0 To 1
                    If Login() Then
                        'ログイン成功
                        Exit For
                    End If

                    If i = 1 Then
                        'ログイン失敗
                        Me.LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                        Return False
                    End If
                    'PWを取得
                    Dim wdlg As New AdminPasswordInputView
                    ' The dialog edits this management info, and its result replaces the field
                    ' before the second Login call.
                    wdlg.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    progressSuspend()
                    If wdlg.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Me.m_DeviceManagementInfo = wdlg.DeviceManagementInfo
                    progressResume()

                Next
                ' A nonzero AFTER_LOGIN_WAIT is used as a pause in milliseconds; the same pause
                ' brackets the Logout in the Finally.
                If Me.AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)

                ' Both calls run after login and before any data is read; their return values are
                ' not checked here.
                Me.GetSupportMessage()
                Me.GetWsdlInf()
                RaiseEvent NextProgress(30)

                '走査用宛先表取得
                If Not Me.GetDevicePermanentSetting_Scan() Then
                    Me.LastError = CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If
                ' No error code is set here, so on failure LastError is whatever
                ' GetAdminDataCommon itself left.
                If Not Me.GetAdminDataCommon() Then
                    Return False
                End If

                RaiseEvent NextProgress(50)
                '認証情報
                Dim CfgAuth As InterfaceDefine.DeviceManagement.CLoadConfig = _
                    Me.m_DeviceManagementInfo.LoadConfigList.get_ItemByFunction _
                    (CEnumDefine.EFunction.FUNC_USER_AUTH)
                ' Authentication is read only when it is enabled and its load option is
                ' FUNC_Device; otherwise m_targetDevice keeps the local data for this section.
                If CfgAuth.DoLoad AndAlso CfgAuth.LoadOption = CEnumDefine.ELoadOption.FUNC_Device Then

                    If Me.GetAuthData() = False Then
                        Return False
                    End If

                    ' NONE stops the load with CONFLICT_AUTHDATA. A server-type mode records
                    ' CONFLICT_AUTHSERVER but carries on, so the function can still return True
                    ' while the Finally sets ErrorCode to FAIL_CONFLICT_AUTHSERVER.
                    If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObject_V67.Device.UserAuth.CAuthSetting.EAuthModeSimple.NONE Then
                        Me.LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                        Return False
                    ElseIf Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        Me.LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                    End If
                End If
                RaiseEvent NextProgress(80)
                'アドレス帳
                Dim CfgFaxAddr As InterfaceDefine.DeviceManagement.CLoadConfig = _
                    Me.m_DeviceManagementInfo.LoadConfigList.get_ItemByFunction _
                    (CEnumDefine.EFunction.FUNC_ADDRESS_BOOK)
                ' The address book follows the same rule as authentication: it must be enabled and
                ' set to FUNC_Device.
                If CfgFaxAddr.DoLoad AndAlso CfgFaxAddr.LoadOption = CEnumDefine.ELoadOption.FUNC_Device Then

                    If Me.GetAddressData() = False Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)
                'ボックス・AUTO ADD TO BOX
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.FUNC_ADDRESS_BOOK) OrElse _
                    Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.FUNC_USER_AUTH) Then
                    'アドレス帳か認証のどちらか一方からでもボックスを読み込む
                    If GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then

                        Return False
                    End If
                End If

                Return True

            Catch ex As Exception
                ' This stays FAIL_OTHER only if LastError is still NO_ERROR; otherwise the mapping
                ' in the Finally overwrites it.
                Me.m_ErrorCode = IExecutableTask.EErrorCode.FAIL_OTHER
            Finally
                Try
                    RaiseEvent NextProgress(100)
                    ' Example: cancelling the SSL warning sets USER_CANCEL, which maps to
                    ' FAIL_USER_CANCEL, while GETSCANSETTING has no case of its own and becomes
                    ' FAIL_OTHER. When LastError is NO_ERROR, ErrorCode is left as it was.
                    If Me.LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        Me.GetLastOpenApiError()
                        Select Case Me.LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.FAIL_CONFLICT_AUTHDATA
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.FAIL_CONFLICT_AUTHSERVER
                            Case CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.FAIL_USER_CANCEL
                            Case CSdkSequence.ESDKLIBERROR.CONNECT
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.FAIL_CONNECT
                            Case CSdkSequence.ESDKLIBERROR.LOGIN
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.FAIL_LOGIN
                            Case Else
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.FAIL_OTHER
                        End Select
                    End If

                    If Me.AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)

                    ' Logout runs on every path, including after a failed Connect or Login.
                    Me.Logout()

                    If Me.AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    ' Cleanup errors are swallowed at two levels so the Finally never throws and
                    ' never replaces the function's return value.
                    Try
                        If Me.myLogger IsNot Nothing Then
                            Me.myLogger.Close()
                        End If
                    Catch ex2 As Exception

                    End Try
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' Converts m_ResultDevice to V20 on every read: first the device-level fields, then
        ''' DeviceDataB02 with the app options. m_ResultDevice is only set during Execute, so this
        ''' must be read after it.
        ''' </summary>
        Public Property Device() As DataObjectV2.CDevice Implements IExecutableTask.Device
            Get
                Dim retVal As DataObjectV2.CDevice
                retVal = DataConvertV67.UnityToUnity.V67toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
                retVal.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02, m_AppOption)

                Return retVal

            End Get
            Set(ByVal Value As DataObjectV2.CDevice)
            End Set
        End Property

        ''' <summary>
        ''' Meaningful only after TaskEnd has been raised.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Owner form for every dialog, and the form disabled while progress is paused; it must be
        ''' set before Execute reaches any dialog.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                Me.m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised once at the end of Execute, on every path.
        ''' </summary>
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' Must be set before Execute. LoadDeviceInfo may replace it with the object returned from
        ''' a password dialog, and Execute writes FaultStatus into it, so callers should read it
        ''' back afterwards.
        ''' </summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' True when any of the three functions is set to load from the device. FUNC_AUTH_DATA
        ''' alone is enough to make Execute call LoadDeviceInfo, which then reads the scan settings
        ''' and common admin data.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_AUTH_DATA) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_USER_AUTH) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FUNC_ADDRESS_BOOK) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Both conditions are needed: DoLoad True with a LoadOption other than FUNC_Device gives
        ''' False, meaning the local data for that function is kept.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As InterfaceDefine.CEnumDefine.EFunction) As Boolean

            Dim CLC As DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.get_ItemByFunction(_Function)
            If CLC.DoLoad AndAlso CLC.LoadOption = CEnumDefine.ELoadOption.FUNC_Device Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' PauseProgress(False) pauses progress before the parent is disabled; progressResume
        ''' undoes the two steps in reverse order. Both require m_Parent to be set.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Set by the constructor when it opens the logger; the setter only stores the name, so a
        ''' later change does not reopen the logger.
        ''' </summary>
        Private m_LogFileName As String
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' Written only by LoadDeviceInfo; the auth conflict check at the end of Execute leaves it
        ''' unchanged.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Cache for DeviceDataList; Nothing until the getter first runs or a caller assigns it.
        ''' </summary>
        Private m_DeviceDataList() As DataObjectV2.IDevice
        ''' <summary>
        ''' Built once on first read and then cached: 33 slots, index 0 holding a copy of the V67
        ''' result and indexes 1 to 32 holding older formats. Later changes to m_ResultDevice do not
        ''' show up here until the cache is cleared by setting this property to Nothing.
        ''' </summary>
        Public Property DeviceDataList() As DataObjectV2.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                ' Built from m_ResultDevice, so this must be read after Execute has set it.
                If Me.m_DeviceDataList Is Nothing Then
                    ' Upper bound 32 gives 33 slots, indexes 0 to 32, one for each format filled
                    ' below.
                    Me.m_DeviceDataList = New DataObjectV2.IDevice(32) {}
                    Me.m_DeviceDataList(0) = Me.m_ResultDevice.Copy

                    Dim tdev23 As DataObjectV23.CDevice
                    Dim tdev20 As DataObjectV2.CDevice
                    Dim tdev30 As DataObjectV30.CDevice
                    Dim tdev31 As DataObjectV31.CDevice
                    Dim tdev322 As DataObjectV322.CDevice
                    Dim tdev32 As DataObjectV32.CDevice
                    Dim tdev345 As DataObjectV345.CDevice
                    Dim tdev34 As DataObjectV34.CDevice
                    Dim tdev401 As DataObjectV401.CDevice
                    Dim tdev40 As DataObjectV40.CDevice
                    Dim tdev41 As DataObjectV41.CDevice
                    Dim tdev421 As DataObjectV421.CDevice
                    Dim tdev422 As DataObjectV422.CDevice
                    Dim tdev42 As DataObjectV42.CDevice
                    Dim tdev50 As DataObjectV50.CDevice
                    Dim tdev511s As DataObjectV511s.CDevice
                    Dim tdev512s As DataObjectV512s.CDevice
                    Dim tdev515s As DataObjectV515s.CDevice
                    Dim tdev51 As DataObjectV51.CDevice
                    Dim tdev521 As DataObjectV521.CDevice
                    Dim tdev52 As DataObjectV52.CDevice
                    Dim tdev53 As DataObjectV53.CDevice
                    Dim tdev54 As DataObjectV54.CDevice
                    Dim tdev55 As DataObjectV55.CDevice
                    Dim tdev60 As DataObjectV60.CDevice
                    Dim tdev61 As DataObjectV61.CDevice
                    Dim tdev62 As DataObjectV62.CDevice
                    Dim tdev63 As DataObjectV63.CDevice
                    Dim tdev64 As DataObjectV64.CDevice
                    Dim tdev65 As DataObjectV65.CDevice
                    Dim tdev66 As DataObjectV66.CDevice
                    Dim tdev66s As DataObjectV66s.CDevice = New DataObjectV66s.CDevice


                    ' Each slot from 1 to 26 follows the same three steps from the V67 result:
                    ' convert the device-level fields, replace DeviceDataB02 with its own
                    ' conversion using the app options, then replace the abbreviation collection
                    ' with its dedicated converter, which overrides whatever the DeviceDataB02
                    ' conversion produced for it.
                    tdev66s = DataConvertV67.UnityToUnity.V67toV66s.CConvertDevice.DevicetoV66s(Me.m_ResultDevice).Copy

                    tdev66s.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV66s.CConvertDevice.DataDatatoV66s(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev66s.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV66s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    ' Slots run from newest to oldest: 1 holds V66s, 2 holds V66, and so on down
                    ' to 26.
                    Me.m_DeviceDataList(1) = tdev66s

                    tdev66 = DataConvertV67.UnityToUnity.V67toV66.CConvertDevice.DevicetoV66(Me.m_ResultDevice).Copy

                    tdev66.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV66.CConvertDevice.DataDatatoV66(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev66.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV66.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(2) = tdev66

                    ' The new instance is replaced by the next assignment; the stored object is
                    ' the copy of the converted device.
                    tdev65 = New DataObjectV65.CDevice
                    tdev65 = DataConvertV67.UnityToUnity.V67toV65.CConvertDevice.DevicetoV65(Me.m_ResultDevice).Copy

                    tdev65.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV65.CConvertDevice.DataDatatoV65(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev65.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV65.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(3) = tdev65

                    tdev64 = New DataObjectV64.CDevice
                    tdev64 = DataConvertV67.UnityToUnity.V67toV64.CConvertDevice.DevicetoV64(Me.m_ResultDevice).Copy

                    tdev64.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV64.CConvertDevice.DataDatatoV64(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev64.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV64.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(4) = tdev64

                    tdev63 = New DataObjectV63.CDevice
                    tdev63 = DataConvertV67.UnityToUnity.V67toV63.CConvertDevice.DevicetoV63(Me.m_ResultDevice).Copy

                    tdev63.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV63.CConvertDevice.DataDatatoV63(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev63.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV63.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(5) = tdev63

                    tdev62 = New DataObjectV62.CDevice
                    tdev62 = DataConvertV67.UnityToUnity.V67toV62.CConvertDevice.DevicetoV62(Me.m_ResultDevice).Copy

                    tdev62.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV62.CConvertDevice.DataDatatoV62(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev62.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV62.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(6) = tdev62

                    tdev61 = New DataObjectV61.CDevice
                    tdev61 = DataConvertV67.UnityToUnity.V67toV61.CConvertDevice.DeviceToV61(Me.m_ResultDevice).Copy

                    tdev61.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV61.CConvertDevice.DataDataToV61(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev61.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV61.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(7) = tdev61

                    tdev60 = New DataObjectV60.CDevice
                    tdev60 = DataConvertV67.UnityToUnity.V67toV60.CConvertDevice.DeviceToV60(Me.m_ResultDevice).Copy

                    tdev60.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV60.CConvertDevice.DataDataToV60(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev60.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV60.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(8) = tdev60


                    ' Slot 9 holds V55, the format that follows V60 in this list.
                    tdev55 = New DataObjectV55.CDevice
                    tdev55 = DataConvertV67.UnityToUnity.V67toV55.CConvertDevice.DeviceToV55(Me.m_ResultDevice).Copy

                    tdev55.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV55.CConvertDevice.DataDataToV55(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev55.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV55.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(9) = tdev55

                    tdev54 = New DataObjectV54.CDevice
                    tdev54 = DataConvertV67.UnityToUnity.V67toV54.CConvertDevice.DeviceToV54(Me.m_ResultDevice).Copy

                    tdev54.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV54.CConvertDevice.DataDataToV54(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    tdev54.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV54.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    Me.m_DeviceDataList(10) = tdev54

                    tdev53 = New DataObjectV53.CDevice
                    tdev53 = DataConvertV67.UnityToUnity.V67toV53.CConvertDevice.DeviceToV53(Me.m_ResultDevice).Copy

                    tdev53.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV53.CConvertDevice.DataDataToV53(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                    tdev53.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV53.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(11) = tdev53

                    tdev521 = New DataObjectV521.CDevice
                    tdev521 = DataConvertV67.UnityToUnity.V67toV521.CConvertDevice.DeviceToV521(Me.m_ResultDevice).Copy

                    tdev521.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV521.CConvertDevice.DataDataToV521(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                    tdev521.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV521.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(12) = tdev521

                    tdev52 = New DataObjectV52.CDevice
                    tdev52 = DataConvertV67.UnityToUnity.V67toV52.CConvertDevice.DeviceToV52(Me.m_ResultDevice).Copy

                    tdev52.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV52.CConvertDevice.DataDataToV52(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                    tdev52.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV52.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(13) = tdev52

                    tdev51 = New DataObjectV51.CDevice
                    tdev51 = DataConvertV67.UnityToUnity.V67toV51.CConvertDevice.DeviceToV51(Me.m_ResultDevice).Copy

                    tdev51.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV51.CConvertDevice.DataDataToV51(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                    tdev51.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV51.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(14) = tdev51

                    tdev50 = New DataObjectV50.CDevice
                    tdev50 = DataConvertV67.UnityToUnity.V67toV50.CConvertDevice.DeviceToV50(Me.m_ResultDevice).Copy

                    tdev50.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV50.CConvertDevice.DataDataToV50(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                    tdev50.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV50.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(15) = tdev50

                    tdev515s = New DataObjectV515s.CDevice
                    tdev515s = DataConvertV67.UnityToUnity.V67toV515s.CConvertDevice.DevicetoV515s(Me.m_ResultDevice).Copy

                    ' From slot 16 down to 26, the DeviceDataB02 conversion receives only the app
                    ' options and not the IsMonoMachine flag passed to the newer formats.
                    tdev515s.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV515s.CConvertDevice.DataDatatoV515s(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev515s.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV515s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(16) = tdev515s

                    tdev512s = New DataObjectV512s.CDevice
                    tdev512s = DataConvertV67.UnityToUnity.V67toV512s.CConvertDevice.Devicetov512s(Me.m_ResultDevice).Copy

                    tdev512s.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV512s.CConvertDevice.DataDatatov512s(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev512s.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV512s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(17) = tdev512s

                    tdev511s = New DataObjectV511s.CDevice
                    tdev511s = DataConvertV67.UnityToUnity.V67toV511s.CConvertDevice.Devicetov511s(Me.m_ResultDevice).Copy

                    tdev511s.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV511s.CConvertDevice.DataDatatov511s(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev511s.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV511s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(18) = tdev511s

                    tdev422 = New DataObjectV422.CDevice
                    tdev422 = DataConvertV67.UnityToUnity.V67toV422.CConvertDevice.DeviceToV422(Me.m_ResultDevice).Copy

                    tdev422.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV422.CConvertDevice.DataDataToV422(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev422.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV422.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(19) = tdev422

                    tdev421 = New DataObjectV421.CDevice
                    tdev421 = DataConvertV67.UnityToUnity.V67toV421.CConvertDevice.DeviceToV421(Me.m_ResultDevice).Copy

                    tdev421.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV421.CConvertDevice.DataDataToV421(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev421.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV421.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(20) = tdev421

                    tdev42 = New DataObjectV42.CDevice
                    tdev42 = DataConvertV67.UnityToUnity.V67toV42.CConvertDevice.DeviceToV42(Me.m_ResultDevice).Copy

                    tdev42.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV42.CConvertDevice.DataDataToV42(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev42.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV42.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(21) = tdev42

                    tdev41 = New DataObjectV41.CDevice
                    tdev41 = DataConvertV67.UnityToUnity.V67toV41.CConvertDevice.DeviceToV41(Me.m_ResultDevice).Copy

                    tdev41.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV41.CConvertDevice.DataDataToV41(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev41.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV41.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(22) = tdev41

                    ' V345 goes into slot 23, ahead of V401 in slot 24.
                    tdev345 = New DataObjectV345.CDevice
                    tdev345 = DataConvertV67.UnityToUnity.V67toV345.CConvertDevice.DeviceToV345(Me.m_ResultDevice).Copy

                    tdev345.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV345.CConvertDevice.DataDataToV345(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev345.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV345.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(23) = tdev345

                    tdev401 = New DataObjectV401.CDevice
                    tdev401 = DataConvertV67.UnityToUnity.V67toV401.CConvertDevice.DeviceToV401(Me.m_ResultDevice).Copy

                    tdev401.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV401.CConvertDevice.DataDataToV401(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev401.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV401.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(24) = tdev401

                    tdev34 = New DataObjectV34.CDevice
                    tdev34 = DataConvertV67.UnityToUnity.V67toV34.CConvertDevice.DeviceToV34(Me.m_ResultDevice).Copy

                    tdev34.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV34.CConvertDevice.DataDataToV34(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev34.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV34.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(25) = tdev34

                    tdev322 = New DataObjectV322.CDevice
                    tdev322 = DataConvertV67.UnityToUnity.V67toV322.CConvertDevice.DeviceToV322(Me.m_ResultDevice).Copy

                    tdev322.DeviceDataB02 = DataConvertV67.UnityToUnity.V67toV322.CConvertDevice.DataDataToV322(Me.m_ResultDevice.DeviceDataB02, _
                                                                                                       Me.m_AppOption).Copy

                    tdev322.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV322.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(26) = tdev322

                    ' DataConvertV67 goes to V4.0 through V3.4, and on to V3.2 and V3.1 from there, as the
                    ' plug-in's ConvertToAllDataFormat does; their address data is what the DeviceDataB02
                    ' conversion gives.
                    tdev40 = DataConvertV67.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(tdev34).Copy

                    tdev40.DeviceDataB02 = DataConvertV67.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(tdev34.DeviceDataB02).Copy

                    Me.m_DeviceDataList(27) = tdev40

                    tdev32 = DataConvertV67.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(tdev40).Copy

                    tdev32.DeviceDataB02 = DataConvertV67.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(tdev40.DeviceDataB02).Copy

                    Me.m_DeviceDataList(28) = tdev32

                    tdev31 = DataConvertV67.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(tdev32).Copy

                    tdev31.DeviceDataB02 = DataConvertV67.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(tdev32.DeviceDataB02).Copy

                    Me.m_DeviceDataList(29) = tdev31

                    ' The V3.0 step is the only one in the chain that also converts the
                    ' abbreviation collection, taking it from the V3.1 device.
                    tdev30 = New DataObjectV30.CDevice
                    tdev30 = DataConvertV67.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(tdev31).Copy

                    tdev30.DeviceDataB02 = DataConvertV67.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(tdev31.DeviceDataB02).Copy

                    tdev30.DeviceDataB02.Address.AbbrCollection = DataConvertV67.UnityToUnity.V31toV30.Address.CAbbr.Convert(tdev31.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(30) = tdev30

                    tdev23 = New DataObjectV23.CDevice
                    tdev23 = DataConvertV67.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(tdev30).Copy

                    tdev23.DeviceDataB02 = DataConvertV67.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(tdev30.DeviceDataB02).Copy

                    Me.m_DeviceDataList(31) = tdev23

                    tdev20 = New DataObjectV2.CDevice
                    ' The last slot, V20, is built from the V23 device in slot 31 using the
                    ' DataConvertV23 library instead of DataConvertV67.
                    tdev20 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(tdev23).Copy

                    tdev20.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(tdev23.DeviceDataB02).Copy

                    Me.m_DeviceDataList(32) = tdev20

                End If

                ' The same array is returned on every read, so changes a caller makes to its
                ' elements show up for later readers and for GetDevice.
                Return Me.m_DeviceDataList
            End Get
            Set(ByVal Value As DataObjectV2.IDevice())
                ' Assigning Nothing makes the next read rebuild the list from m_ResultDevice; any
                ' other array replaces the cache as given.
                Me.m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Linear search that returns the first element whose Key equals key, or Nothing when none
        ''' does. It reads the cache field directly, so DeviceDataList must be read or assigned
        ''' first.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As DataObjectV2.IDevice Implements IExecutableTask.GetDevice
            Dim dev As DataObjectV2.IDevice

            For Each dev In Me.m_DeviceDataList
                If dev.Key.Equals(key) Then
                    Return dev
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Percentages run from 10, raised by Execute, up to 100, raised in the Finally of
        ''' LoadDeviceInfo.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress
        ''' <summary>
        ''' False pauses progress while a dialog is open; True resumes it.
        ''' </summary>
        Public Event PauseProgress(ByVal run As Boolean) Implements IExecutableTask.PauseProgress
    End Class


End Namespace
