' Loads one managed device's settings by merging a locally stored copy with data read live from
' the device, then exposes the result in every supported data-format generation. Execute first
' reads the encrypted local file. For devices not managed only by local file, it calls
' LoadDeviceInfo, which connects, runs the connection, SSL and password dialogs owned by Parent,
' logs in, reads the selected function areas and logs out on every exit. Execute then copies only
' the selected areas into m_ResultDevice, writes that back to the local file and checks the
' authentication mode for conflicts. Device and DeviceDataList convert m_ResultDevice, so they
' need Execute to have run first. Progress, pause and completion are reported through events, and
' TaskEnd is raised at the end of each Execute call.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV613.ExecutableTask

    ''' <summary>
    ''' Uses state inherited from CSdkSequence: m_targetDevice holds the data read from the file or
    ''' the device, m_DeviceManagementInfo holds the target and its load configuration, and
    ''' LastError, myLogger and AFTER_LOGIN_WAIT drive the load steps and their cleanup.
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence
        Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask

        ''' <summary>
        ''' Read once in the constructor and passed to the V613 data converters in Device and
        ''' DeviceDataList, so every format produced from one task uses the same options.
        ''' </summary>
        Private m_AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Merged result of a run. It starts as the local-file data, or an empty device, and
        ''' receives the device-read areas selected for loading. Device and DeviceDataList both
        ''' convert from it, so it must be set by Execute before either is read.
        ''' </summary>
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
        ''' <summary>
        ''' Passed unchanged to both LoadLocalFile and WriteToLocalFile, so the read and the
        ''' write-back of one run use the same key.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Outcome of the last Execute. It is false after a failed device load, after a missing
        ''' local file in local-file mode, after an authentication conflict or after any exception.
        ''' It is true otherwise, including when nothing had to be read from the device.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for every dialog LoadDeviceInfo shows. progressSuspend and progressResume
        ''' disable and re-enable it, so it must be set before Execute whenever a dialog can appear.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' The base constructor receives only the log and data folders. The logger it may have
        ''' opened is replaced by a file logger on logFileName in the same log folder, so later
        ''' logging of this task goes to that file.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey

            ' Closing the earlier logger first keeps it from being left open when the field is
            ' overwritten.
            If Not (myLogger Is Nothing) Then
                myLogger.Close()
                myLogger = Nothing
            End If
            m_LogFileName = logFileName
            myLogger = New DRADEVIO.bt.psa.v4.SdkLibV613.Logger.CFileLogger(m_LogFolder, m_LogFileName)

            ' Loaded from the application option file named by CConst.APPOPTION_FILE_NAME and kept
            ' for the task's lifetime.
            m_AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption.CreateInstance(DRADEVIO.bt.psa.v4.SdkLibV613.Gui.Utility.CConst.APPOPTION_FILE_NAME)
        End Sub

        ''' <summary>
        ''' Runs the whole task synchronously on the calling thread. Callers read ExecuteResult,
        ''' ErrorCode, DeviceManagementInfo.FaultStatus and the device properties once TaskEnd has
        ''' been raised.
        ''' </summary>
        Public Sub Execute() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Execute
            Try
                ' Lets the UI thread process pending window messages, such as repainting the
                ' progress display, before the blocking work starts.
                System.Windows.Forms.Application.DoEvents()
                ' First progress mark. LoadDeviceInfo continues from 20 up to 100, so the
                ' percentages reported are absolute positions, not increments.
                RaiseEvent NextProgress(10)
                'ローカルファイルに存在するデータをロード
                m_targetDevice = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CLocalFileConctol.LoadLocalFile(m_DataFolder, Me.m_DeviceManagementInfo, m_CryptoKey)
                ' The object id comes from the management info, not from the file, so the result
                ' matches the managed entry. The step is skipped when no file data was returned.
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = Me.m_DeviceManagementInfo.SysObjectId

                ' Local-file managed devices are never contacted. The result is what the file
                ' held, and success means only that LoadLocalFile returned data.
                If m_DeviceManagementInfo.IsLocalFileManagement = True Then
                    'ローカルファイル管理の場合
                    Dim blnLoad As Boolean
                    ' A Nothing from LoadLocalFile is the only failure this branch checks.
                    If m_targetDevice Is Nothing Then
                        blnLoad = False
                        m_ExecuteResult = False
                    Else
                        blnLoad = True
                        m_ExecuteResult = True
                    End If

                    m_ResultDevice = m_targetDevice.Copy

                Else

                    ' With no local file the merge starts from an empty device, so any area not
                    ' read from the device keeps CDevice defaults in the result.
                    If (m_targetDevice Is Nothing) Then
                        m_targetDevice = New DRADEVIO.bt.psa.v4.DataObjectV613.CDevice()
                    End If

                    m_ResultDevice = m_targetDevice.Copy

                    m_LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR

                    ' Contacts the device only when at least one of ADDRESS, AUTH or SEND is set
                    ' both to load and to the Select option. Otherwise the local data is the
                    ' result and the run counts as a success.
                    If Me.isLoadFromDevice(m_DeviceManagementInfo) = True Then
                        'Load対象あり
                        '機器からロード
                        m_ExecuteResult = LoadDeviceInfo()
                        ' Only a successful device load is merged and saved. On failure
                        ' m_ResultDevice keeps the local-file copy, nothing is written back and
                        ' ExecuteResult stays false.
                        If m_ExecuteResult = True Then
                            ' Merge rule: DeviceAdminSetting always comes from the device, while
                            ' Authentication comes from it only for AUTH, and Address and the scan
                            ' settings only for SEND. Example: AUTH selected, SEND not —
                            ' Authentication is replaced from the device and Address keeps the
                            ' value read from the file.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                            If isLoadFromDevice(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.AUTH) = True Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If

                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.SEND) = True Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If

                            ' DeviceData receives the whole device-read DeviceDataB02, while
                            ' DeviceDataB02 keeps the merged version built just above.
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

                            'ローカルファイルに書き込み
                            DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If

                    Else
                        'Load対象なし
                        m_ExecuteResult = True
                    End If

                End If

                ' Runs after both paths and tests DoLoad only, not the load option, so it also
                ' applies when the authentication data came from the local file. It can turn a
                ' successful run into a failure. The simple modes TrackAccount and
                ' TrackPasswordOnly give AUTHDATA_CONFLICT; otherwise a server authentication type
                ' gives AUTHSERVER_CONFLICT. The fault is reported through FaultStatus on the
                ' management info, not through ErrorCode.
                If Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AUTH).DoLoad = True Then
                    If ((m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount) _
                        OrElse (m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly)) Then
                        m_ExecuteResult = False
                        Me.m_DeviceManagementInfo.FaultStatus = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.AUTHDATA_CONFLICT
                    ElseIf (m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True) Then
                        m_ExecuteResult = False
                        Me.m_DeviceManagementInfo.FaultStatus = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.AUTHSERVER_CONFLICT
                    End If
                End If
            Catch ex As Exception
                ' Any exception ends the run as OTHER_ERROR, replacing an error code that
                ' LoadDeviceInfo may already have mapped.
                m_ExecuteResult = False
                m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.OTHER_ERROR
            Finally
                ' Raised once per Execute call on success, failure or exception, so a caller can
                ' wait on it before reading the results.
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' 管理対象からのデータ更新を行います。
        ''' </summary>
        Function LoadDeviceInfo() As Boolean
            ' Each failure below sets LastError and returns False. The Finally block then maps
            ' LastError to ErrorCode, logs out and closes the logger on every exit, including
            ' Return True.
            LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            LastSdkError = 0

            ' Gives the SSL dialog and the read steps a device object to read from and fill when
            ' no file data existed.
            If (m_targetDevice Is Nothing) Then
                m_targetDevice = New DRADEVIO.bt.psa.v4.DataObjectV613.CDevice()
            End If

            ' Progress marks in order: 20 before connecting, 30 after login, 50 after the scan and
            ' common admin data, 80 after authentication, 90 after addresses, and 100 in Finally
            ' on every exit.
            Const LOAD_PROGRESS_START As Integer = 20
            Const LOAD_PROGRESS_1 As Integer = 30
            Const LOAD_PROGRESS_2 As Integer = 50
            Const LOAD_PROGRESS_3 As Integer = 80
            Const LOAD_PROGRESS_4 As Integer = 90
            Const LOAD_PROGRESS_END As Integer = 100

            RaiseEvent NextProgress(LOAD_PROGRESS_START)

            Try
                ' A failed connect is retried only for a password mismatch reported by the Open
                ' API. In that case the user edits the communication settings and exactly one more
                ' connect is made. Any other failure, or a second failure, returns with CONNECT.
                If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                    ' Refreshes LastOapError_ErrorDetails, so the mismatch test reads the error of
                    ' this connect attempt.
                    Me.GetLastOpenApiError()
                    If Me.LastOapError_ErrorDetails.Equals(DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.COapError.PasswordMismatch) Then
                        Dim fDlg As New DRADEVIO.bt.psa.v4.SdkLibV613.Gui.FCommunicationSetting
                        fDlg.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                        ' Every dialog below is wrapped in progressSuspend and progressResume on
                        ' both its cancel exit and its accept exit, so the parent form is
                        ' re-enabled after each one.
                        progressSuspend()
                        ' Cancel ends the load as USER_CANCEL. Any other result accepts the edited
                        ' settings.
                        If fDlg.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            fDlg.Dispose()
                            LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                        ' The dialog's management info replaces the task's own. The retry and
                        ' every later step, as well as a caller reading DeviceManagementInfo
                        ' afterwards, see the edited settings.
                        Me.m_DeviceManagementInfo = fDlg.DeviceManagementInfoData
                        fDlg.Dispose()
                        If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                            LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If
                ' The connection security must be confirmed before login. With SSL, the
                ' certificate issuer, subject and term from m_targetDevice are shown, and only Yes
                ' continues and marks the SSL connection as confirmed. Without SSL, a warning must
                ' be accepted with OK. Any other answer ends the load as USER_CANCEL.
                If Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = True Then
                    Dim fDlg As New DRADEVIO.bt.psa.v4.SdkLibV613.Gui.FSSLWarning
                    progressSuspend()
                    fDlg.DeviceName = Me.m_DeviceManagementInfo.RegisterName
                    fDlg.DeviceIPAddress = Me.m_DeviceManagementInfo.HostAddress
                    fDlg.ModelName = Me.m_DeviceManagementInfo.ModelName
                    fDlg.GroupName = Me.m_DeviceManagementInfo.GroupName
                    fDlg.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    fDlg.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    fDlg.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    If fDlg.ShowDialog(m_Parent) <> Windows.Forms.DialogResult.Yes Then
                        progressResume()
                        fDlg.Dispose()
                        LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    fDlg.Dispose()
                    fDlg = Nothing
                    progressResume()
                ElseIf Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = False Then
                    progressSuspend()
                    Dim dlg As New DRADEVIO.bt.psa.v4.SdkLibV613.Gui.FSSLNone
                    dlg.RegisterName = Me.m_DeviceManagementInfo.RegisterName
                    dlg.IpAddress = Me.m_DeviceManagementInfo.HostAddress
                    dlg.GroupName = Me.m_DeviceManagementInfo.GroupName
                    dlg.ModelName = Me.m_DeviceManagementInfo.ModelName
                    If dlg.ShowDialog(m_Parent) <> Windows.Forms.DialogResult.OK Then
                        progressResume()
                        dlg.Dispose()
                        LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    dlg.Dispose()
                    progressResume()
                End If

                ' Allows at most two login attempts. After the first failure (i = 0) the
                ' administrator password dialog may update the management info. A failure on the
                ' second attempt (i = 1) returns LOGIN, and Cancel on the dialog returns
                ' USER_CANCEL.
                For i As Integer = 0 To 1
                    If (Me.Login() = True) Then
                        Exit For
                    Else
                        If (i = 1) Then
                            LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                            Return False
                        Else
                            Dim dlg As New DRADEVIO.bt.psa.v4.SdkLibV613.Gui.AdminPasswordInputView
                            dlg.DeviceManagementInfo = Me.m_DeviceManagementInfo
                            progressSuspend()
                            If dlg.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                                progressResume()
                                dlg.Dispose()
                                LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                Return False
                            End If
                            ' As with the communication dialog, the returned management info
                            ' replaces the task's own before the second login attempt uses it.
                            Me.m_DeviceManagementInfo = dlg.DeviceManagementInfo
                            dlg.Dispose()
                            progressResume()
                        End If
                    End If
                Next

                ' AFTER_LOGIN_WAIT is a pause in milliseconds, as Thread.Sleep takes it, and zero
                ' skips it. The same pause is taken before and after Logout in Finally.
                If Not AFTER_LOGIN_WAIT = 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                GetSupportMessage()
                GetWsdlInf()

                RaiseEvent NextProgress(LOAD_PROGRESS_1)

                ' Scan permanent settings and common admin data are read on every device load,
                ' whatever the load configuration. Execute copies DeviceAdminSetting into the
                ' result after every successful load.
                If Me.GetDevicePermanentSetting_Scan = False Then
                    LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If
                ' No LastError is set here, so the error code reflects whatever GetAdminDataCommon
                ' left in LastError. If it left NO_ERROR, ErrorCode is not changed.
                If GetAdminDataCommon() = False Then
                    Return False
                End If

                RaiseEvent NextProgress(LOAD_PROGRESS_2)

                ' ItemByFunction must return an entry for AUTH, because its DoLoad is read without
                ' a check.
                Dim loadConfAuth As CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTH)
                If loadConfAuth.DoLoad = True Then
                    ' Only the Select option reads the data from the device. With any other option
                    ' this step is skipped and the area is not read.
                    If (loadConfAuth.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Select) Then
                        ' 機器からデータをロードする
                        If GetAuthData() = False Then
                            Return False
                        End If

                        ' TrackPasswordOnly stops the load with CONFLICT_AUTHDATA, which Finally
                        ' maps to AUTH_FUNCTION_IN_LOCAL_FILE_CONFLICT. A server authentication
                        ' type records CONFLICT_AUTHSERVER, which maps to
                        ' AUTHSERVER_IN_LOCAL_FILE_CONFLICT.
                        If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = _
                            DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly) Then
                            LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                            Return False
                        ElseIf (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True) Then
                            LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                        End If
                    End If
                End If

                RaiseEvent NextProgress(LOAD_PROGRESS_3)

                ' Address data follows the same rule as authentication: it is read only when SEND
                ' is set to load with the Select option.
                Dim loadConfAddress As CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.SEND)
                If loadConfAddress.DoLoad = True Then
                    If (loadConfAddress.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Select) Then
                        'メール情報の読み込み
                        If GetAddressData() = False Then
                            Return False
                        End If
                    End If
                End If

                RaiseEvent NextProgress(LOAD_PROGRESS_4)

                ' Box data is read when SEND or AUTH is a load function. The count passed is the
                ' device's maximum number of user boxes, taken from m_targetDevice. A value that
                ' Convert.ToInt32 cannot convert throws, and the load ends in the catch below as
                ' UNKNOWN.
                If (Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.SEND) = True OrElse Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AUTH) = True) Then
                    If GetBoxData(System.Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                        Return False
                    End If
                End If

                ' Return True still passes through Finally, which reports 100 percent and logs
                ' out.
                Return True
            Catch ex As Exception
                ' There is no Return here, so the function runs on to its end and returns the
                ' Boolean default, False.
                LastError = DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.UNKNOWN
            Finally
                ' Cleanup errors are swallowed, so nothing raised during logout or logging
                ' replaces the function's result or reaches Execute.
                Try
                    RaiseEvent NextProgress(LOAD_PROGRESS_END)

                    ' Maps LastError to the interface ErrorCode. CONFLICT_AUTHDATA,
                    ' CONFLICT_AUTHSERVER, USER_CANCEL, CONNECT and LOGIN map to their
                    ' counterparts, and every other value, such as GETSCANSETTING or UNKNOWN, maps
                    ' to OTHER_ERROR. With NO_ERROR, ErrorCode keeps its earlier value.
                    If Me.LastError <> DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        ' Refreshes the Open API error details before the mapping.
                        Me.GetLastOpenApiError()
                        Select Case Me.LastError
                            Case DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.AUTH_FUNCTION_IN_LOCAL_FILE_CONFLICT
                            Case DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.AUTHSERVER_IN_LOCAL_FILE_CONFLICT
                            Case DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.CANCEL
                            Case DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                                m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.CONNECT
                            Case DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                                m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.LOGIN
                            Case Else
                                m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.OTHER_ERROR
                        End Select
                    End If

                    If Not AFTER_LOGIN_WAIT = 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' Logout is attempted on every exit, including when Connect or Login failed,
                    ' and is bracketed by the after-login pause.
                    Logout()
                    If Not AFTER_LOGIN_WAIT = 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try
                        ' The logger opened in the constructor is closed at the end of each device
                        ' load, and an error while closing it is ignored.
                        If Not (myLogger Is Nothing) Then
                            myLogger.Close()
                        End If
                    Catch ex2 As Exception
                    End Try
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Converts the merged result to the v2 CDevice on every read. The device data part is
        ''' replaced by a separate conversion that uses the application options.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Device
            Get
                ' Needs m_ResultDevice, which Execute sets.
                Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.CDevice = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
                resultV20.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02, m_AppOption)
                Return resultV20
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.DataObject.CDevice)

            End Set
        End Property
        ''' <summary>
        ''' Meaningful once TaskEnd has been raised. It is False before Execute has run.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Raised only from Execute's Finally block.
        ''' </summary>
        Public Event TaskEnd() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.TaskEnd

        ''' <summary>
        ''' Must be set before Execute. LoadDeviceInfo may replace the instance with the one
        ''' returned by the settings or password dialog, so callers should read it again after the
        ''' task ends rather than keep the reference they passed in.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        '機器のロードの必要があるか確認する
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' True at the first of ADDRESS, AUTH or SEND that passes the two-argument check. The
            ' later checks are then not made.
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) = True Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AUTH) = True Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.SEND) = True Then
                Return True
            End If

            Return False
        End Function
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' A function counts only when DoLoad is True and LoadOption is Select. DoLoad with any
            ' other option gives False. ItemByFunction must return an entry, because its fields
            ' are read without a check.
            Dim loadConf As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If (loadConf.DoLoad = True _
                AndAlso loadConf.LoadOption = CEnumDefine.ELoadOption.Select) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Raises PauseProgress with False and then disables the parent. progressResume undoes both
        ''' steps in reverse order. Both use m_Parent directly, so Parent must be set before any
        ''' dialog can open.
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
        ''' Used by the constructor to open the file logger. Setting LogFileName later only stores
        ''' the name and does not reopen the logger.
        ''' </summary>
        Private m_LogFileName As String
        Public Property LogFileName() As String Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.LogFileName
            Get
                Return Me.m_LogFileName
            End Get
            Set(ByVal value As String)
                Me.m_LogFileName = value
            End Set
        End Property

        ''' <summary>
        ''' Set by LoadDeviceInfo's Finally mapping and by Execute's catch.
        ''' </summary>
        Private m_ErrorCode As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode
        Public Property ErrorCode() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.ErrorCode
            Get
                Return Me.m_ErrorCode
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode)
                Me.m_ErrorCode = value
            End Set
        End Property

        ''' <summary>
        ''' Cache behind DeviceDataList. It is filled on first read and then returned as it is.
        ''' </summary>
        Private m_DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice
        Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceDataList
            Get
                ' Built only once. Later reads return the cached array even if m_ResultDevice
                ' changes, until the setter assigns another array or Nothing. The 34 slots are
                ' ordered newest format first.
                If m_DeviceDataList Is Nothing Then
                    ReDim m_DeviceDataList(34 - 1)
                    ' Slot 0 holds the V613 result. Slots 1 to 27 are converted directly from it,
                    ' from V67 down to V322.
                    m_DeviceDataList(0) = m_ResultDevice.Copy()

                    Dim V20Data As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
                    Dim V22Data As DRADEVIO.bt.psa.v2.DataObject.CDevice
                    Dim V30Data As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
                    Dim V31Data As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
                    Dim V322Data As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
                    Dim V32Data As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
                    Dim V345Data As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
                    Dim V34Data As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
                    Dim V401Data As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
                    Dim V40Data As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
                    Dim V41Data As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
                    Dim V421Data As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
                    Dim V422Data As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice
                    Dim V42Data As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
                    Dim V50Data As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
                    Dim V511sData As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
                    Dim V512sData As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
                    Dim V515sData As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice
                    Dim V51Data As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
                    Dim V521Data As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
                    Dim V52Data As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
                    Dim V53Data As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
                    Dim V54Data As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
                    Dim V55Data As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
                    Dim V60Data As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
                    Dim V61Data As DRADEVIO.bt.psa.v4.DataObjectV61.CDevice
                    Dim V62Data As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
                    Dim V63Data As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice
                    Dim V64Data As DRADEVIO.bt.psa.v4.DataObjectV64.CDevice
                    Dim V65Data As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
                    Dim V66Data As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
                    Dim V66sData As DRADEVIO.bt.psa.v4.DataObjectV66s.CDevice
                    Dim V67Data As New DRADEVIO.bt.psa.v4.DataObjectV67.CDevice

                    ' Each direct conversion has three steps: first the device object, then
                    ' DeviceDataB02 with the application options, then the abbreviation collection
                    ' taken from the V613 source. Each step overwrites the part the step before
                    ' produced.
                    V67Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV67.CConvertDevice.DevicetoV67(m_ResultDevice).Copy
                    ' The converters from V67 down to V50 also receive IsMonoMachine from the
                    ' source device.
                    V67Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV67.CConvertDevice.DataDatatoV67(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V67Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV67.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(1) = V67Data

                    V66sData = New DRADEVIO.bt.psa.v4.DataObjectV66s.CDevice
                    V66sData = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV66s.CConvertDevice.DevicetoV66s(m_ResultDevice).Copy
                    V66sData.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV66s.CConvertDevice.DataDatatoV66s(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V66sData.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV66s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(2) = V66sData

                    V66Data = New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
                    V66Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV66.CConvertDevice.DevicetoV66(m_ResultDevice).Copy
                    V66Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV66.CConvertDevice.DataDatatoV66(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V66Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV66.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(3) = V66Data

                    V65Data = New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
                    V65Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV65.CConvertDevice.DevicetoV65(m_ResultDevice).Copy
                    V65Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV65.CConvertDevice.DataDatatoV65(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V65Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV65.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(4) = V65Data
                    V64Data = New DRADEVIO.bt.psa.v4.DataObjectV64.CDevice
                    V64Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV64.CConvertDevice.DevicetoV64(m_ResultDevice).Copy
                    V64Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV64.CConvertDevice.DataDatatoV64(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V64Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV64.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(5) = V64Data

                    V63Data = New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice
                    V63Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV63.CConvertDevice.DevicetoV63(m_ResultDevice).Copy
                    V63Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV63.CConvertDevice.DataDatatoV63(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V63Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV63.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(6) = V63Data

                    V62Data = New DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
                    V62Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV62.CConvertDevice.DevicetoV62(m_ResultDevice).Copy
                    V62Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV62.CConvertDevice.DataDatatoV62(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V62Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV62.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(7) = V62Data

                    V61Data = New DRADEVIO.bt.psa.v4.DataObjectV61.CDevice
                    V61Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV61.CConvertDevice.DeviceToV61(m_ResultDevice).Copy
                    V61Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV61.CConvertDevice.DataDataToV61(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V61Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV61.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(8) = V61Data

                    V60Data = New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
                    V60Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV60.CConvertDevice.DeviceToV60(m_ResultDevice).Copy
                    V60Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV60.CConvertDevice.DataDataToV60(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V60Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV60.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(9) = V60Data

                    V55Data = New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
                    V55Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV55.CConvertDevice.DeviceToV55(m_ResultDevice).Copy
                    V55Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV55.CConvertDevice.DataDataToV55(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V55Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV55.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(10) = V55Data

                    V54Data = New DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
                    V54Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV54.CConvertDevice.DeviceToV54(m_ResultDevice).Copy
                    V54Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV54.CConvertDevice.DataDataToV54(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V54Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV54.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(11) = V54Data

                    V53Data = New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
                    V53Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV53.CConvertDevice.DeviceToV53(m_ResultDevice).Copy
                    V53Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV53.CConvertDevice.DataDataToV53(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V53Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV53.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(12) = V53Data

                    V521Data = New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
                    V521Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV521.CConvertDevice.DeviceToV521(m_ResultDevice).Copy
                    V521Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV521.CConvertDevice.DataDataToV521(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V521Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV521.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(13) = V521Data

                    V52Data = New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
                    V52Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV52.CConvertDevice.DeviceToV52(m_ResultDevice).Copy
                    V52Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV52.CConvertDevice.DataDataToV52(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V52Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV52.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(14) = V52Data

                    V51Data = New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
                    V51Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV51.CConvertDevice.DeviceToV51(m_ResultDevice).Copy
                    V51Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV51.CConvertDevice.DataDataToV51(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V51Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV51.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(15) = V51Data

                    V50Data = New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
                    V50Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV50.CConvertDevice.DeviceToV50(m_ResultDevice).Copy
                    V50Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV50.CConvertDevice.DataDataToV50(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                    V50Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV50.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(16) = V50Data

                    V515sData = New DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice
                    V515sData = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV515s.CConvertDevice.DevicetoV515s(m_ResultDevice).Copy
                    ' From V515s down to V322, the data converters receive only the device data
                    ' and the options, without the IsMonoMachine flag.
                    V515sData.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV515s.CConvertDevice.DataDatatoV515s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V515sData.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV515s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(17) = V515sData

                    V512sData = New DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
                    V512sData = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV512s.CConvertDevice.Devicetov512s(m_ResultDevice).Copy
                    V512sData.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV512s.CConvertDevice.DataDatatov512s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V512sData.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV512s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(18) = V512sData

                    V511sData = New DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
                    V511sData = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV511s.CConvertDevice.Devicetov511s(m_ResultDevice).Copy
                    V511sData.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV511s.CConvertDevice.DataDatatov511s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V511sData.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV511s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(19) = V511sData

                    V422Data = New DRADEVIO.bt.psa.v4.DataObjectV422.CDevice
                    V422Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV422.CConvertDevice.DeviceToV422(m_ResultDevice).Copy
                    V422Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV422.CConvertDevice.DataDataToV422(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V422Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV422.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(20) = V422Data

                    V421Data = New DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
                    V421Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV421.CConvertDevice.DeviceToV421(m_ResultDevice).Copy
                    V421Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV421.CConvertDevice.DataDataToV421(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V421Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV421.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(21) = V421Data

                    V42Data = New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
                    V42Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV42.CConvertDevice.DeviceToV42(m_ResultDevice).Copy
                    V42Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV42.CConvertDevice.DataDataToV42(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V42Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV42.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(22) = V42Data

                    V41Data = New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
                    V41Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV41.CConvertDevice.DeviceToV41(m_ResultDevice).Copy
                    V41Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV41.CConvertDevice.DataDataToV41(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V41Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV41.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(23) = V41Data

                    V345Data = New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
                    V345Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV345.CConvertDevice.DeviceToV345(m_ResultDevice).Copy
                    V345Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV345.CConvertDevice.DataDataToV345(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V345Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV345.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(24) = V345Data

                    V401Data = New DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
                    V401Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV401.CConvertDevice.DeviceToV401(m_ResultDevice).Copy
                    V401Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV401.CConvertDevice.DataDataToV401(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V401Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV401.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(25) = V401Data

                    V34Data = New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
                    V34Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV34.CConvertDevice.DeviceToV34(m_ResultDevice).Copy
                    V34Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV34.CConvertDevice.DataDataToV34(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V34Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV34.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(26) = V34Data

                    V322Data = New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
                    V322Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV322.CConvertDevice.DeviceToV322(m_ResultDevice).Copy
                    V322Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV322.CConvertDevice.DataDataToV322(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V322Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV322.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(27) = V322Data

                    ' DataConvertV613 has no direct V4.0, V3.2 or V3.1 converters: V4.0 is built from the
                    ' V3.4 entry, V3.2 from V4.0 and V3.1 from V3.2, as the plug-in's ConvertToAllDataFormat
                    ' does, and each carries the abbreviation list of the step before.
                    V40Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(V34Data).Copy
                    ' Each chained step converts from the slot just built, not from
                    ' m_ResultDevice, so any change to an earlier conversion carries into every
                    ' older slot.
                    V40Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(V34Data.DeviceDataB02).Copy
                    m_DeviceDataList(28) = V40Data

                    V32Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(V40Data).Copy
                    V32Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(V40Data.DeviceDataB02).Copy
                    m_DeviceDataList(29) = V32Data

                    V31Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(V32Data).Copy
                    V31Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(V32Data.DeviceDataB02).Copy
                    m_DeviceDataList(30) = V31Data

                    V30Data = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
                    ' V30 is converted from the V31 entry. Unlike V40, V32 and V31, it has its
                    ' abbreviation collection converted separately, from V31's list.
                    V30Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(V31Data).Copy
                    V30Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(V31Data.DeviceDataB02).Copy
                    V30Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CAbbr.Convert(V31Data.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(31) = V30Data

                    V20Data = New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
                    ' Slots 32 and 33 continue the chain. The V23 format is built from V30, and
                    ' the v2 DataObject format from V23, with no separate abbreviation step.
                    V20Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(V30Data).Copy
                    V20Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V30Data.DeviceDataB02).Copy
                    m_DeviceDataList(32) = V20Data
                    V22Data = New DRADEVIO.bt.psa.v2.DataObject.CDevice
                    V22Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(V20Data).Copy
                    V22Data.DeviceDataB02 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V20Data.DeviceDataB02).Copy
                    m_DeviceDataList(33) = V22Data

                End If
                ' Returns the cached array, or whatever the setter last assigned.
                Return m_DeviceDataList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
                m_DeviceDataList = value
            End Set
        End Property

        ''' <summary>
        ''' percentage is the absolute position reached, from 10 in Execute to 100 at the end of
        ''' LoadDeviceInfo.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements Plugin.InterfaceDefine.IExecutableTask.NextProgress
        ''' <summary>
        ''' Raised with False by progressSuspend before a dialog opens, and with True by
        ''' progressResume after it closes.
        ''' </summary>
        Public Event PauseProgress(ByVal IsPaused As Boolean) Implements Plugin.InterfaceDefine.IExecutableTask.PauseProgress

        ''' <summary>
        ''' Linear search of the cached list by Key, returning the first match or Nothing. It reads
        ''' the field, not DeviceDataList, so it sees only a list that was already built by reading
        ''' DeviceDataList or assigned through its setter.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.GetDevice
            For Each _Device As DRADEVIO.bt.psa.v2.DataObject.IDevice In m_DeviceDataList
                ' Calls Key on each entry, so every slot of the searched list must hold a device.
                ' The comparison uses Equals on the entry's key.
                If _Device.Key.Equals(key) Then
                    Return _Device
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
