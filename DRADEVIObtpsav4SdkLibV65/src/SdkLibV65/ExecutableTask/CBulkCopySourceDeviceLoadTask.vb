' Produces a device's configuration data for a bulk copy, either from an encrypted local file or
' by reading it live from the device, and then offers that result in many older data formats.
' Execute always reads the local file first; if any of the AdminConfig, Authentication or Address
' functions is enabled with load option LOCAL, it calls LoadDeviceInfo to fetch data from the
' device. Execute then merges the fetched areas into m_ResultDevice and writes the merged result
' back to the local file. LoadDeviceInfo connects, shows modal confirmation and password dialogs
' owned by Parent, logs in, reads settings into m_targetDevice, and in its Finally maps LastError
' to ErrorCode, logs out and closes the logger. DeviceDataList converts m_ResultDevice into 30
' format versions on first read, and GetDevice searches that array, so Execute must run before
' DeviceDataList is read, and DeviceDataList must be read before GetDevice is called.
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace SdkLibV65.ExecutableTask

    ''' <summary>
    ''' Execute runs on the caller's thread and blocks while dialogs are open. Callers read the
    ''' outcome afterwards through ExecuteResult, ErrorCode, Device, DeviceDataList and the
    ''' FaultStatus on DeviceManagementInfo.
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits ComSequence.CSdkSequence
        Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask
        ''' <summary>
        ''' Read once in the constructor from the file named by CConst.APPOPTION_FILE_NAME. It is
        ''' then passed to every V65-based conversion in Device and DeviceDataList.
        ''' </summary>
        Private m_AppOption As CAppOption
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Result handed out by Device and DeviceDataList. Execute builds it as a copy of
        ''' m_targetDevice and then overwrites only the areas that were freshly loaded.
        ''' </summary>
        Private m_ResultDevice As DataObjectV65.CDevice
        ''' <summary>
        ''' The same key is passed to both LoadLocalFile and WriteToLocalFile, so a file written by
        ''' one run can be read by the next.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Keeps its default False when Execute throws before assigning it. The authentication
        ''' check at the end of Execute can also reset it to False.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every modal dialog in LoadDeviceInfo, and disabled while one is open.
        ''' progressSuspend dereferences it, so it must be set before a dialog can appear.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd
        Private m_LogFileName As String
        ''' <summary>
        ''' Assigned only in LoadDeviceInfo's Finally, and only when LastError is not NO_ERROR, or
        ''' through the ErrorCode setter. Execute's own authentication check reports through
        ''' FaultStatus instead.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
        ''' <summary>
        ''' Nothing until DeviceDataList is first read or assigned. Once built, it is kept, and
        ''' later reads return the same array.
        ''' </summary>
        Private m_DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice
        ''' <summary>
        ''' Raised with increasing values during a device load: 10 from Execute, then 20, 30, 50, 80
        ''' and 90, and finally 100 from the Finally block.
        ''' </summary>
        Public Event NextProgress(ByVal progressValue As Double) Implements IExecutableTask.NextProgress
        ''' <summary>
        ''' Raised with False just before a dialog opens and with True once it has closed, so a
        ''' progress display can stop while the user answers.
        ''' </summary>
        Public Event PauseProgress(ByVal [resume] As Boolean) Implements IExecutableTask.PauseProgress

        ''' <summary>
        ''' MyBase.New runs first with the log and data folders; only after that is the logger
        ''' swapped for one that writes to logFileName.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)

            MyBase.New(_LogFolder, _DataFolder)

            Me.m_CryptoKey = _CryptoKey
            ' A logger may already exist after MyBase.New. It is closed before being replaced, so
            ' two loggers never stay open at once.
            If (myLogger IsNot Nothing) Then
                myLogger.Close()
                myLogger = Nothing
            End If

            m_LogFileName = logFileName
            myLogger = New Logger.CFileLogger(m_LogFolder, m_LogFileName)

            m_AppOption = CAppOption.CreateInstance(Gui.Utility.CConst.APPOPTION_FILE_NAME)

        End Sub

        ''' <summary>
        ''' Every path ends in the Finally block, so TaskEnd is raised once per call even when an
        ''' exception was caught.
        ''' </summary>
        Sub Execute() Implements IExecutableTask.Execute

            Try
                ' Processes pending window messages before the blocking file and network work
                ' starts.
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10.0)
                ' The local file is read on every path, including device loads; it can come back
                ' as Nothing when no usable file exists.
                m_targetDevice = ComSequence.CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)

                ' Copies the management info's SysObjectId onto the loaded data; this is skipped
                ' when nothing was loaded.
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
                ' In local-file management the result is the file content alone, and success means
                ' only that a file was read.
                If m_DeviceManagementInfo.IsLocalFileManagement Then
                    If m_targetDevice Is Nothing Then
                        m_ExecuteResult = False
                    Else
                        m_ExecuteResult = True
                    End If
                    m_ResultDevice = m_targetDevice.Copy()
                Else
                    If m_targetDevice Is Nothing Then
                        ' Gives the later Copy calls a source when no local file exists, so a
                        ' device load can still start from empty data.
                        m_targetDevice = New DataObjectV65.CDevice()
                    End If
                    ' The result is copied before any device load, so areas that are not reloaded
                    ' keep their local-file values.
                    m_ResultDevice = m_targetDevice.Copy()
                    m_LastError = ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                    ' True when at least one of AdminConfig, Authentication or Address is enabled
                    ' with load option LOCAL; see the overloads below.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then
                        m_ExecuteResult = Me.LoadDeviceInfo()

                        If m_ExecuteResult Then
                            ' || すでに読み込んでいる設定項目はコピー ||'
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                            ' Authentication is replaced only when it was requested. Otherwise the
                            ' local-file copy made above stays in the result.
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If
                            ' Requesting Address also brings over the Scan permanent setting,
                            ' which LoadDeviceInfo reads on every successful load.
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If
                            ' DeviceData gets a copy of the whole DeviceDataB02 read from the
                            ' device, not the merged DeviceDataB02 of the result.
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                            ' The merged result is saved with the same key, so the next
                            ' LoadLocalFile starts from the data loaded this time.
                            ComSequence.CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If
                    Else
                        ' With nothing to fetch from the device, the local data, or an empty
                        ' device, counts as a successful result.
                        m_ExecuteResult = True

                    End If
                End If

                ' This check runs for both the local-file result and the device result, and it can
                ' turn an earlier success into a failure. With authentication requested, the
                ' simple modes TrackAccount and None give UnSupportedByLocal, and a server auth
                ' type gives ServerAuthenticated.
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad Then
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
                    OrElse m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                        m_ExecuteResult = False
                        ' FaultStatus is written into the shared management object, so the caller
                        ' sees it through DeviceManagementInfo after TaskEnd.
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.UnSupportedByLocal
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ServerAuthenticated
                    End If
                End If


            Catch ex As Exception
            Finally
                ' Raised in Finally, so listeners are told the task ended after a success, a
                ' failure or a caught exception alike.
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' Returns True only when connecting, confirming, logging in and every requested read
        ''' succeed. Each early Return False goes through the Finally block, which sets ErrorCode,
        ''' waits, logs out and closes the logger.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean


            ' Both errors are reset so that the Finally block maps only failures from this call.
            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            LastSdkError = 0

            ' The SSL dialog and the data readers below read from m_targetDevice, so it must exist
            ' even when Execute has not set it.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New DataObjectV65.CDevice()
            End If


            RaiseEvent NextProgress(20.0)
            Try

                ' On a failed connect, GetLastOpenApiError fetches the detail. Only a
                ' PasswordMismatch leads to a settings dialog and a second connect; any other
                ' failure returns CONNECT at once.
                If (Not Me.Connect(m_DeviceManagementInfo)) Then
                    GetLastOpenApiError()
                    If (Me.LastOapError_ErrorDetails.Equals(ComSequence.COapError.PasswordMismatch)) Then
                        'パスワード不一致ならパスワードを入力してもらう
                        Dim frm As New Gui.FCommunicationSetting

                        frm.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        ' Every exit path after progressSuspend calls progressResume first, so the
                        ' parent form is never left disabled.
                        If (DialogResult.Cancel = frm.ShowDialog(m_Parent)) Then
                            progressResume()
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                        ' The edited settings replace the field, so the retry, the later steps and
                        ' the caller all use them.
                        m_DeviceManagementInfo = frm.DeviceManagementInfoData
                        ' Only one retry is made; a second failure returns CONNECT without showing
                        ' the dialog again.
                        If (Not Me.Connect(m_DeviceManagementInfo)) Then
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' The certificate fields shown in the warning are read from m_targetDevice after
                ' the connect has succeeded.
                If (m_DeviceManagementInfo.OpenApiInfo.SSLOn) Then

                    Dim fw As Gui.FSSLWarning
                    fw = New Gui.FSSLWarning()
                    progressSuspend()

                    fw.DeviceName = m_DeviceManagementInfo.RegisterName
                    fw.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    fw.ModelName = m_DeviceManagementInfo.ModelName
                    fw.GroupName = m_DeviceManagementInfo.GroupName
                    fw.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    fw.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    fw.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    ' Only Yes continues and marks the SSL certificate as confirmed; No, Cancel or
                    ' closing the dialog ends the load as USER_CANCEL.
                    If (DialogResult.Yes = fw.ShowDialog(m_Parent)) Then
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        progressResume()
                        LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    fw.Dispose()
                    fw = Nothing

                    progressResume()
                ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then

                    progressSuspend()
                    Dim frmSslNone As New Gui.FSSLNone

                    frmSslNone.RegisterName = m_DeviceManagementInfo.RegisterName
                    frmSslNone.IpAddress = m_DeviceManagementInfo.HostAddress
                    frmSslNone.GroupName = m_DeviceManagementInfo.GroupName
                    frmSslNone.ModelName = m_DeviceManagementInfo.ModelName

                    ' Any result other than OK, including closing the window, counts as a user
                    ' cancel.
                    If (Not Windows.Forms.DialogResult.OK = frmSslNone.ShowDialog(m_Parent)) Then
                        progressResume()
                        LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If


                ' At most two logins and one password prompt. For example, on i=0 the login fails,
                ' the prompt is answered and the loop runs again; on i=1 a success leaves by Exit
                ' For, and a failure returns LOGIN without another prompt.
                For i As Integer = 0 To 1

                    If (Not Me.Login()) Then
                        If i = 1 Then
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                            Return False
                        End If

                        Dim frm As New Gui.AdminPasswordInputView
                        frm.DeviceManagementInfo = m_DeviceManagementInfo
                        progressSuspend()
                        If (DialogResult.Cancel = frm.ShowDialog(m_Parent)) Then
                            progressResume()
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        ' The management info from the password dialog replaces the field, so the
                        ' second Login and the caller see the new password.
                        m_DeviceManagementInfo = frm.DeviceManagementInfo
                        progressResume()
                    Else
                        Exit For
                    End If
                Next


                ' Thread.Sleep takes milliseconds. A zero value skips the pause, and the same wait
                ' is repeated around Logout in the Finally block.
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                ' Called for its effect only; no result is checked here, so it cannot end the
                ' load.
                GetSupportMessage()

                GetWsdlInf()

                RaiseEvent NextProgress(30.0)
                ' The Scan permanent setting is read on every load, whatever functions are
                ' selected; Execute copies it into the result only when Address was requested.
                If (Not Me.GetDevicePermanentSetting_Scan) Then
                    LastError = ComSequence.CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If

                ' This return sets no LastError itself. The Finally block maps whatever LastError
                ' already holds, and when that is NO_ERROR, ErrorCode keeps its earlier value.
                If (Not GetAdminDataCommon) Then
                    Return False
                End If

                RaiseEvent NextProgress(50.0)
                Dim loadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication)
                ' The same two conditions as isLoadFromDevice: enabled and load option LOCAL.
                ' Other options skip the read entirely.
                If loadConfig.DoLoad Then
                    If loadConfig.LoadOption = CEnumDefine.ELoadOption.LOCAL Then
                        If (Not Me.GetAuthData) Then
                            Return False
                        End If
                        ' A device that reports None cannot supply user authentication data.
                        ' This conflict stops the load.
                        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                            Return False
                        ElseIf m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                            ' Unlike None, CONFLICT_AUTHSERVER does not stop the load. The
                            ' remaining steps still run, the method can return True, and the
                            ' Finally block still maps the code to ERR_LOAD_CONFLICT_AUTHSERVER.
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                        End If

                    End If

                End If
                RaiseEvent NextProgress(80.0)
                Dim loadconfig2 As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address)
                ' Address data is read only when enabled with LOCAL. A failure returns False with
                ' whatever LastError GetAddressData left.
                If loadconfig2.DoLoad Then
                    If loadconfig2.LoadOption = CEnumDefine.ELoadOption.LOCAL Then
                        If (Not Me.GetAddressData) Then
                            Return False
                        End If
                    End If
                End If

                RaiseEvent NextProgress(90.0)
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) OrElse Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Authentication) Then
                    ' The box count comes from the user MaxNumberOfBox value. Convert.ToInt32
                    ' throws OverflowException when the value is outside the Int32 range, and the
                    ' Catch below then turns that into False.
                    If Not Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The inner Try stops a failing cleanup step from raising out of the Finally block
                ' and replacing the function's result.
                Try
                    RaiseEvent NextProgress(100.0)

                    ' For example, a cancelled password dialog leaves USER_CANCEL, which becomes
                    ' ERR_LOAD_USER_CANCEL. GETSCANSETTING has no case of its own and falls to
                    ' ERR_LOAD_OTHER.
                    If (Me.LastError <> ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR) Then
                        ' The OpenAPI error detail is refreshed so that it belongs to the failure
                        ' being reported.
                        GetLastOpenApiError()

                        Select Case LastError
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.ERR_LOAD_CONFLICT_AUTH_DATA
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = IExecutableTask.EErrorCode.ERR_LOAD_CONFLICT_AUTHSERVER
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.ERR_LOAD_USER_CANCEL
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.ERR_CONNECT
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.ERR_LOGIN
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.ERR_LOAD_OTHER
                        End Select

                    End If

                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    ' Logout is called on every exit, including those where Connect or Login never
                    ' succeeded.
                    Me.Logout()

                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    'ログファイル書き込み
                    Try
                        ' The logger is closed at the end of each LoadDeviceInfo, so the task's
                        ' log file is finished once the load ends.
                        If (myLogger IsNot Nothing) Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End Try
        End Function


        ''' <summary>
        ''' Each read converts m_ResultDevice again into the V2.0 CDevice type, with DeviceDataB02
        ''' converted separately using the app options. It therefore needs Execute to have set
        ''' m_ResultDevice. The setter does nothing, so an assigned value has no effect.
        ''' </summary>
        Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IExecutableTask.Device
            Get
                Dim _ReturnDevice As DRADEVIO.bt.psa.v2.DataObject.CDevice = DataConvertV65.UnityToUnity.V65toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
                _ReturnDevice.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02, m_AppOption)
                Return _ReturnDevice
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)

            End Set
        End Property

        ''' <summary>
        ''' False until Execute sets it, and False again after the authentication check rejects the
        ''' result.
        ''' </summary>
        ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Must be set before Execute whenever a device load can show a dialog, because the dialogs
        ''' use it as owner and progressSuspend disables it.
        ''' </summary>
        Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property


        ''' <summary>
        ''' Must be set before Execute. LoadDeviceInfo may swap in the object returned by a dialog,
        ''' so the value read back afterwards can be a different object carrying edited settings.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' True as soon as one of AdminConfig, Authentication or Address passes the two-argument
        ''' test. For example, AdminConfig off and Authentication enabled with LOCAL gives True.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AdminConfig) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Both conditions must hold; for example, DoLoad True with a load option other than LOCAL
        ''' gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim lodConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If lodConfig.DoLoad AndAlso lodConfig.LoadOption = CEnumDefine.ELoadOption.LOCAL Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The pause event is raised before the form is disabled, and progressResume undoes the two
        ''' steps in reverse order.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Assigning a new name after construction does not replace the logger the constructor
        ''' opened on the old name.
        ''' </summary>
        Property LogFileName() As String Implements IExecutableTask.LogFileName


            Get
                Return m_LogFileName
            End Get

            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter lets a caller overwrite or reset the code that LoadDeviceInfo's Finally block
        ''' mapped.
        ''' </summary>
        Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal value As IExecutableTask.EErrorCode)
                m_ErrorCode = value
            End Set
        End Property

        ''' <summary>
        ''' Built on first read from m_ResultDevice, so Execute must have run. Later reads return
        ''' the same array even after another Execute; assigning Nothing makes the next read rebuild
        ''' it.
        ''' </summary>
        Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                If (m_DeviceDataList Is Nothing) Then
                    ' Top index of the array, one less than the 30 slots filled below.
                    Dim MAX_VERSION As Integer = 29
                    ' VB array bounds are inclusive, so ReDim(29) gives 30 slots, indices 0 to 29.
                    ' Slot 0 holds a copy of the current-format result, and slots 1 to 29 hold
                    ' older formats from newest to oldest.
                    ReDim m_DeviceDataList(MAX_VERSION)

                    'Loadの場合の出力可能なデータは全バージョン
                    m_DeviceDataList(0) = Me.m_ResultDevice.Copy()
                    ' Declared up front with Nothing, or with an object that is replaced straight
                    ' away, and assigned by the conversion blocks that follow.
                    Dim V_v23 As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = Nothing
                    Dim V_V20 As DRADEVIO.bt.psa.v2.DataObject.CDevice = Nothing
                    Dim V_V30 As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = Nothing
                    Dim V_V50 As v4.DataObjectV50.CDevice = Nothing

                    Dim V_V511s As DataObjectV511s.CDevice = Nothing
                    Dim V_V512s As DataObjectV512s.CDevice = Nothing
                    Dim V_V515s As DataObjectV515s.CDevice = Nothing
                    Dim V_V51 As v4.DataObjectV51.CDevice = Nothing
                    Dim V_V521 As v4.DataObjectV521.CDevice = Nothing
                    Dim V_V52 As v4.DataObjectV52.CDevice = Nothing
                    Dim V_V53 As v4.DataObjectV53.CDevice = Nothing
                    Dim V_V54 As v4.DataObjectV54.CDevice = Nothing
                    Dim V_V55 As v4.DataObjectV55.CDevice = Nothing
                    Dim V_V60 As v4.DataObjectV60.CDevice = Nothing
                    Dim V_V61 As v4.DataObjectV61.CDevice = Nothing
                    Dim V_V63 As v4.DataObjectV63.CDevice = New v4.DataObjectV63.CDevice()


                    ' Each block has the same three steps: convert the device, convert
                    ' DeviceDataB02 on its own with the app options and IsMonoMachine, then
                    ' convert Address.AbbrCollection on its own. Each conversion result goes
                    ' through Copy before it is stored.
                    Dim V_V64 As v4.DataObjectV64.CDevice = v4.DataConvertV65.UnityToUnity.V65toV64.CConvertDevice.DevicetoV64(m_ResultDevice).Copy()
                    V_V64.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV64.CConvertDevice.DataDatatoV64(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy()
                    V_V64.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV64.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    ' Slot 1 holds V6.4, and each following slot holds the next older format, as
                    ' the assignments below show.
                    m_DeviceDataList(1) = V_V64

                    V_V63 = v4.DataConvertV65.UnityToUnity.V65toV63.CConvertDevice.DevicetoV63(m_ResultDevice).Copy()
                    V_V63.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV63.CConvertDevice.DataDatatoV63(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy()
                    V_V63.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV63.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(2) = V_V63

                    ' The object from New is replaced at once by the conversion result; only the
                    ' declared type matters.
                    Dim V_V62_ As v4.DataObjectV62.CDevice = New v4.DataObjectV62.CDevice()
                    V_V62_ = v4.DataConvertV65.UnityToUnity.V65toV62.CConvertDevice.DevicetoV62(m_ResultDevice).Copy
                    V_V62_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV62.CConvertDevice.DataDatatoV62(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V62_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV62.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(3) = V_V62_


                    V_V61 = New v4.DataObjectV61.CDevice()
                    V_V61 = v4.DataConvertV65.UnityToUnity.V65toV61.CConvertDevice.DeviceToV61(m_ResultDevice).Copy
                    V_V61.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV61.CConvertDevice.DataDataToV61(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V61.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV61.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(4) = V_V61

                    V_V60 = New v4.DataObjectV60.CDevice()
                    V_V60 = v4.DataConvertV65.UnityToUnity.V65toV60.CConvertDevice.DeviceToV60(m_ResultDevice).Copy
                    V_V60.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV60.CConvertDevice.DataDataToV60(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V60.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV60.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(5) = V_V60

                    V_V55 = New v4.DataObjectV55.CDevice()
                    V_V55 = v4.DataConvertV65.UnityToUnity.V65toV55.CConvertDevice.DeviceToV55(m_ResultDevice).Copy
                    V_V55.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV55.CConvertDevice.DataDataToV55(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V55.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV55.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(6) = V_V55

                    V_V54 = New v4.DataObjectV54.CDevice()
                    V_V54 = v4.DataConvertV65.UnityToUnity.V65toV54.CConvertDevice.DeviceToV54(m_ResultDevice).Copy
                    V_V54.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV54.CConvertDevice.DataDataToV54(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V54.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV54.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(7) = V_V54

                    V_V53 = New v4.DataObjectV53.CDevice()
                    V_V53 = v4.DataConvertV65.UnityToUnity.V65toV53.CConvertDevice.DeviceToV53(m_ResultDevice).Copy
                    V_V53.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV53.CConvertDevice.DataDataToV53(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V53.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV53.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(8) = V_V53

                    V_V521 = New v4.DataObjectV521.CDevice()
                    V_V521 = v4.DataConvertV65.UnityToUnity.V65toV521.CConvertDevice.DeviceToV521(m_ResultDevice).Copy
                    V_V521.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV521.CConvertDevice.DataDataToV521(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V521.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV521.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(9) = V_V521

                    V_V52 = New v4.DataObjectV52.CDevice()
                    V_V52 = v4.DataConvertV65.UnityToUnity.V65toV52.CConvertDevice.DeviceToV52(m_ResultDevice).Copy
                    V_V52.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV52.CConvertDevice.DataDataToV52(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V52.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV52.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(10) = V_V52

                    V_V51 = New v4.DataObjectV51.CDevice()
                    V_V51 = v4.DataConvertV65.UnityToUnity.V65toV51.CConvertDevice.DeviceToV51(m_ResultDevice).Copy
                    V_V51.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV51.CConvertDevice.DataDataToV51(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V51.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV51.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(11) = V_V51

                    V_V50 = New v4.DataObjectV50.CDevice()
                    V_V50 = v4.DataConvertV65.UnityToUnity.V65toV50.CConvertDevice.DeviceToV50(m_ResultDevice).Copy
                    V_V50.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV50.CConvertDevice.DataDataToV50(m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V_V50.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV50.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(12) = V_V50

                    ' The V5.15s, V5.12s and V5.11s conversions take no IsMonoMachine argument;
                    ' otherwise they follow the same three steps.
                    V_V515s = New DataObjectV515s.CDevice()
                    V_V515s = v4.DataConvertV65.UnityToUnity.V65toV515s.CConvertDevice.DevicetoV515s(m_ResultDevice).Copy
                    V_V515s.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV515s.CConvertDevice.DataDatatoV515s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V_V515s.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV515s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(13) = V_V515s

                    V_V512s = New DataObjectV512s.CDevice()
                    V_V512s = v4.DataConvertV65.UnityToUnity.V65toV512s.CConvertDevice.Devicetov512s(m_ResultDevice).Copy
                    V_V512s.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV512s.CConvertDevice.DataDatatov512s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V_V512s.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV512s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(14) = V_V512s

                    V_V511s = New DataObjectV511s.CDevice()
                    V_V511s = v4.DataConvertV65.UnityToUnity.V65toV511s.CConvertDevice.Devicetov511s(m_ResultDevice).Copy
                    V_V511s.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV511s.CConvertDevice.DataDatatov511s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V_V511s.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV511s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(15) = V_V511s

                    ' Slots 16 to 24 follow the order of these blocks, not numeric order: for
                    ' example, V3.45 is in slot 20, before V4.01 in slot 21. GetDevice finds
                    ' entries by Key, not by index.
                    Dim V422_ As New v4.DataObjectV422.CDevice()
                    V422_ = DataConvertV65.UnityToUnity.V65toV422.CConvertDevice.DeviceToV422(m_ResultDevice).Copy
                    V422_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV422.CConvertDevice.DataDataToV422(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V422_.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV65.UnityToUnity.V65toV422.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(16) = V422_

                    Dim V421_ As New v4.DataObjectV421.CDevice()
                    V421_ = DataConvertV65.UnityToUnity.V65toV421.CConvertDevice.DeviceToV421(m_ResultDevice).Copy
                    V421_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV421.CConvertDevice.DataDataToV421(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V421_.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV65.UnityToUnity.V65toV421.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(17) = V421_

                    Dim V42_ As New v4.DataObjectV42.CDevice()
                    V42_ = DataConvertV65.UnityToUnity.V65toV42.CConvertDevice.DeviceToV42(m_ResultDevice).Copy
                    V42_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV42.CConvertDevice.DataDataToV42(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V42_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV42.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(18) = V42_

                    Dim V41_ As New v4.DataObjectV41.CDevice()
                    V41_ = DataConvertV65.UnityToUnity.V65toV41.CConvertDevice.DeviceToV41(m_ResultDevice).Copy
                    V41_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV41.CConvertDevice.DataDataToV41(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V41_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV41.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(19) = V41_

                    Dim V345_ As New v4.DataObjectV345.CDevice()
                    V345_ = DataConvertV65.UnityToUnity.V65toV345.CConvertDevice.DeviceToV345(m_ResultDevice).Copy
                    V345_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV345.CConvertDevice.DataDataToV345(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V345_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV345.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(20) = V345_

                    Dim V401_ As New v4.DataObjectV401.CDevice()
                    V401_ = DataConvertV65.UnityToUnity.V65toV401.CConvertDevice.DeviceToV401(m_ResultDevice).Copy
                    V401_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV401.CConvertDevice.DataDataToV401(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V401_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV401.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(21) = V401_

                    Dim V34_ As New v4.DataObjectV34.CDevice()
                    V34_ = DataConvertV65.UnityToUnity.V65toV34.CConvertDevice.DeviceToV34(m_ResultDevice).Copy
                    V34_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV34.CConvertDevice.DataDataToV34(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V34_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV34.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(22) = V34_

                    Dim V322_ As New v4.DataObjectV322.CDevice()
                    V322_ = DataConvertV65.UnityToUnity.V65toV322.CConvertDevice.DeviceToV322(m_ResultDevice).Copy
                    V322_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV322.CConvertDevice.DataDataToV322(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V322_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV322.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(23) = V322_

                    Dim V40_ As New v4.DataObjectV40.CDevice()
                    V40_ = DataConvertV65.UnityToUnity.V65toV40.CConvertDevice.DeviceToV40(m_ResultDevice).Copy
                    V40_.DeviceDataB02 = DataConvertV65.UnityToUnity.V65toV40.CConvertDevice.DataDataToV40(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V40_.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V65toV40.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    ' V4.0 is kept in V40_ because the V3.2 conversion below starts from it rather
                    ' than from m_ResultDevice.
                    m_DeviceDataList(24) = V40_

                    ' DataConvertV65 goes on to V3.2 and V3.1 from the V4.0 result, as the plug-in's
                    ' ConvertToAllDataFormat does; their address data is what the DeviceDataB02 conversion gives.
                    Dim C_V32 As New v3.DataObjectV32.CDevice()
                    C_V32 = DataConvertV65.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(V40_).Copy
                    C_V32.DeviceDataB02 = DataConvertV65.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(V40_.DeviceDataB02).Copy
                    m_DeviceDataList(25) = C_V32


                    Dim C_V31 As New v3.DataObjectV31.CDevice()
                    C_V31 = DataConvertV65.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(C_V32).Copy
                    C_V31.DeviceDataB02 = DataConvertV65.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(C_V32.DeviceDataB02).Copy
                    m_DeviceDataList(26) = C_V31

                    ' From here on, each older format is converted from the previous result rather
                    ' than from m_ResultDevice: V30 from C_V31, V23 from V30, V20 from V23. These
                    ' three blocks must stay in this order, after index 26.
                    V_V30 = New v3.DataObjectV30.CDevice()
                    V_V30 = DataConvertV65.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(C_V31).Copy
                    V_V30.DeviceDataB02 = DataConvertV65.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(C_V31.DeviceDataB02).Copy
                    V_V30.DeviceDataB02.Address.AbbrCollection = DataConvertV65.UnityToUnity.V31toV30.Address.CAbbr.Convert(C_V31.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(27) = V_V30

                    ' Like V3.2 and V3.1, this step has no separate AbbrCollection conversion.
                    V_v23 = New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice()
                    V_v23 = DataConvertV65.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(V_V30).Copy
                    V_v23.DeviceDataB02 = DataConvertV65.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V_V30.DeviceDataB02).Copy
                    m_DeviceDataList(28) = V_v23


                    V_V20 = New DRADEVIO.bt.psa.v2.DataObject.CDevice()
                    V_V20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(V_v23).Copy
                    V_V20.DeviceDataB02 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V_v23.DeviceDataB02).Copy
                    ' The last slot, 29, holds the V2.0 result converted from V2.3, so every slot
                    ' is filled once this line runs.
                    m_DeviceDataList(29) = V_V20

                End If


                ' The same array instance is returned on every read, so changes a caller makes to
                ' its elements are seen by later reads and by GetDevice.
                Return m_DeviceDataList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
                ' Assigning an array replaces the one GetDevice searches; assigning Nothing makes
                ' the next read rebuild the conversions.
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Does a linear search of the field itself, not the property, so DeviceDataList must have
        ''' been read or assigned first. It returns the first element whose Key equals the argument,
        ''' which is the lowest, newest slot when keys repeat, and Nothing when no key matches.
        ''' </summary>
        Public Function GetDevice(key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements IExecutableTask.GetDevice
            For Each device As DRADEVIO.bt.psa.v2.DataObject.IDevice In m_DeviceDataList
                If device.Key.Equals(key) Then
                    Return device
                End If
            Next
            Return Nothing
        End Function

    End Class
End Namespace
