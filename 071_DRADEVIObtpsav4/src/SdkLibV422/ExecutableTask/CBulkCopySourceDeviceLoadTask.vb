' Loads one device's settings as a bulk-copy source, either from a locally stored encrypted file
' alone or from that file merged with data read live from the device. The live read uses the base
' sequence's connect, login and get calls. Execute reads the local file into m_targetDevice, runs
' LoadDeviceInfo when the load configuration asks for device data, copies the chosen sections into
' m_ResultDevice and writes the merged result back to the file. LoadDeviceInfo opens modal dialogs
' against the Parent form, so Parent and DeviceManagementInfo are set before Execute. Progress,
' pauses and completion go out through the NextProgress, PauseProgress and TaskEnd events, and
' results are read afterwards from ExecuteResult, ErrorCode, Device, DeviceDataList and GetDevice.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV422.ExecutableTask


    ''' <summary>
    ''' A task that works on a single device entry, taken from DeviceManagementInfo, and keeps its
    ''' outcome in fields that the interface properties read after Execute has run.
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.CSdkSequence
        Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask

        Public Event OnProgress As OnProgressEventHandler
        ''' <summary>
        ''' The device handed back to callers, built as a copy of m_targetDevice; the sections
        ''' fetched from the device are copied into it one by one, so items that are not set to load
        ''' from the device keep their local-file values.
        ''' </summary>
        Private m_ResultDevice As DataObjectV422.CDevice
        ''' <summary>
        ''' The same key is passed to LoadLocalFile and to WriteToLocalFile, so a file written after
        ''' a device load reads back with the key used for reading.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set only by Execute, which chooses the value from the load path and from the
        ''' authentication checks made at the end of Execute.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every modal dialog and the form that progressSuspend disables; it is
        ''' dereferenced there, so it must be set before a device load shows any dialog.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' The base is built with the log and data folders, and then the logger is replaced by one
        ''' that writes to logFileName in the base's log folder.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey

            ' Any logger already present is closed before it is replaced, so only the logger for
            ' logFileName stays open for this task.
            If myLogger IsNot Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If
            ' The name is stored before the logger is created because the new CFileLogger is given
            ' m_LogFileName.
            m_LogFileName = logFileName
            myLogger = New Logger.CFileLogger(m_LogFolder, m_LogFileName)


        End Sub
        ''' <summary>
        ''' Runs the whole load on the calling thread and raises TaskEnd on every exit, whether the
        ''' load succeeds, fails or throws.
        ''' </summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            Try
                ' Pending window messages are processed before the blocking work starts, so the UI
                ' can repaint first.
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10)

                ' The local file is read in every mode; its content is the base that device data
                ' is later merged into.
                m_targetDevice = ComSequence.CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                ' SysObjectId is taken from the management entry and not from the file, so the
                ' loaded object carries the id of the entry being processed.
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
                ' In local-file management mode the result depends only on whether the file
                ' loaded, and the device is not contacted.
                If m_DeviceManagementInfo.IsLocalFileManagement Then
                    If m_targetDevice Is Nothing Then
                        m_ExecuteResult = False
                    Else
                        m_ExecuteResult = True
                    End If
                    m_ResultDevice = m_targetDevice.Copy
                Else
                    ' An empty device stands in when there is no local file, so the copy below and
                    ' the later gets have an object to fill.
                    If m_targetDevice Is Nothing Then
                        m_targetDevice = New DataObjectV422.CDevice()
                    End If
                    m_ResultDevice = m_targetDevice.Copy
                    ' LastError is cleared before any device work so that an error from an earlier
                    ' run does not reach the ErrorCode mapping.
                    m_LastError = ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                    ' The device is contacted only when All, Authentication or Address is set to
                    ' DoLoad with LoadOption Device; otherwise the local data stands and the
                    ' result is True.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then

                        m_ExecuteResult = LoadDeviceInfo()

                        If m_ExecuteResult Then

                            ' The admin setting is always taken from the device after a successful
                            ' load, while authentication and address are copied only when their
                            ' own entry is device-sourced.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                            If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Authentication) Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If
                            If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Address) Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                                ' The Scan permanent setting is copied together with the address
                                ' data, from the same m_targetDevice load.
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If
                            ' DeviceData receives a copy of the whole DeviceDataB02 fetched from
                            ' the device, while DeviceDataB02 keeps the selective merge made
                            ' above.
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                            ' The merged result is written back, so the next local-file load of
                            ' this entry starts from it.
                            ComSequence.CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If

                    Else
                        ' No item needs the device, so the local data (or an empty device) is the
                        ' result.
                        m_ExecuteResult = True
                    End If
                End If

                '①
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication).DoLoad Then
                    '単一認証1の場合はロード失敗
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
                        OrElse m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                        ' This check runs after both branches, so it also applies to local-file
                        ' data: a TrackAccount or None simple mode marks the load failed and
                        ' records AuthMode on the shared management entry for the caller.
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthMode
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        ' A server-type authentication mode also fails the load, and is reported
                        ' as AuthModeServer.
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthModeServer
                    End If
                End If

            Catch ex As Exception
                ' An exception leaves ErrorCode and FaultStatus as they were; the Finally still
                ' raises TaskEnd.
                Return
            Finally
                ' Callers wait on TaskEnd, so it is raised from the Finally on every exit path.
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' The device sequence runs in this order: connect, SSL notice, login with at most two
        ''' tries, optional wait, then the scan, common admin, authentication, address and box gets.
        ''' It returns True only when every required step succeeds, and its Finally maps LastError
        ''' to ErrorCode and logs out.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean
            ' Both error values are cleared so that the mapping in the Finally reflects only this
            ' call.
            Me.LastError = ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            Me.LastSdkError = 0
            If m_targetDevice Is Nothing Then
                m_targetDevice = New DataObjectV422.CDevice()
            End If

            RaiseEvent NextProgress(20)
            Try
                ' Only a password mismatch gets a second chance: the user edits the communication
                ' settings and Connect is tried once more; any other connect failure ends with
                ' CONNECT.
                If Not Connect(m_DeviceManagementInfo) Then
                    ' コネクト失敗の場合↓
                    ' Secureパスワード入力失敗の場合
                    GetLastOpenApiError()
                    If LastOapError_ErrorDetails.Equals(ComSequence.COapError.PasswordMismatch) Then
                        Dim fCommunicationSetting As Gui.FCommunicationSetting
                        fCommunicationSetting = New Gui.FCommunicationSetting
                        fCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        ' The parent is disabled and progress paused while the dialog is shown;
                        ' each branch below calls progressResume before it returns.
                        progressSuspend()
                        If fCommunicationSetting.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            fCommunicationSetting.Dispose()
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            progressResume()
                            ' The edited management entry replaces the current one before the
                            ' second Connect, so the retry uses the new settings.
                            m_DeviceManagementInfo = fCommunicationSetting.DeviceManagementInfoData
                            fCommunicationSetting.Dispose()
                            If Not Connect(m_DeviceManagementInfo) Then
                                LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                                Return False
                            End If
                        End If
                    Else
                        LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' SSL警告画面の表示
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    ' The certificate issuer, subject and term shown come from
                    ' m_targetDevice.AdminDeviceInfo; only Yes accepts and sets ConfirmedSsl, and
                    ' any other answer cancels the load.
                    Dim fSSLWarning As Gui.FSSLWarning
                    fSSLWarning = New Gui.FSSLWarning
                    progressSuspend()
                    fSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                    fSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    fSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                    fSSLWarning.GroupName = m_DeviceManagementInfo.GroupName
                    fSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    fSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    fSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()
                    If fSSLWarning.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.Yes Then
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        progressResume()
                        fSSLWarning.Dispose()
                        LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    fSSLWarning.Dispose()
                    fSSLWarning = Nothing
                    progressResume()
                ElseIf m_DeviceManagementInfo.OpenApiInfo.SSLOn = False Then
                    ' SSL警告画面の表示
                    Dim fSSLNone As Gui.FSSLNone
                    ' Without SSL, the user must confirm with OK; any other dialog result cancels
                    ' the load as USER_CANCEL.
                    progressSuspend()
                    fSSLNone = New Gui.FSSLNone
                    fSSLNone.RegisterName = m_DeviceManagementInfo.RegisterName
                    fSSLNone.IpAddress = m_DeviceManagementInfo.HostAddress
                    fSSLNone.GroupName = m_DeviceManagementInfo.GroupName
                    fSSLNone.ModelName = m_DeviceManagementInfo.ModelName
                    If Not fSSLNone.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.OK Then
                        progressResume()
                        fSSLNone.Dispose()
                        LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        progressResume()
                        fSSLNone.Dispose()
                    End If
                End If

                Dim LoginCount As Integer
                ' Two login attempts are made. If Login succeeds on pass 0, the loop exits. If it
                ' fails, the admin password dialog is shown and pass 1 tries again, and a second
                ' failure returns LOGIN.
                For LoginCount = 0 To 1
                    If Login() Then
                        Exit For
                    Else
                        If LoginCount = 1 Then
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                            Return False
                        End If
                    End If

                    ' This is reached only after the first Login fails; a success leaves the loop
                    ' before the dialog.
                    Dim AdminPasswordInputView As Gui.AdminPasswordInputView
                    AdminPasswordInputView = New Gui.AdminPasswordInputView
                    AdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    If AdminPasswordInputView.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        AdminPasswordInputView.Dispose()
                        LastError = ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        ' The management entry from the dialog replaces m_DeviceManagementInfo
                        ' before the second attempt.
                        m_DeviceManagementInfo = AdminPasswordInputView.DeviceManagementInfo()
                        AdminPasswordInputView.Dispose()
                        progressResume()
                    End If
                Next
                ' Pauses after login only when AFTER_LOGIN_WAIT is nonzero; zero skips the sleep.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' These two results are not checked, so a failure here does not stop the load.
                GetSupportMessage()
                GetWsdlInf()

                RaiseEvent NextProgress(30)

                ' The scan setting is required, and a failed get ends the load with
                ' GETSCANSETTING.
                If Not GetDevicePermanentSetting_Scan() Then
                    LastError = ComSequence.CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If

                ' No LastError is set here, so ErrorCode after a failure depends on what LastError
                ' the call left; if that is still NO_ERROR, the Finally leaves ErrorCode
                ' unchanged.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                RaiseEvent NextProgress(50)

                '認証は必須項目
                Dim ConfigAuthentication = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
                ' Authentication is fetched only when its entry is DoLoad with LoadOption Device.
                If ConfigAuthentication.DoLoad AndAlso ConfigAuthentication.LoadOption = ELoadOption.Device Then
                    If Not GetAuthData() Then
                        Return False
                    Else
                        ' A None simple mode conflicts with the load and stops it with
                        ' CONFLICT_AUTHDATA.
                        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                            Return False
                        End If
                        ' A server-type mode only records CONFLICT_AUTHSERVER and the load
                        ' continues; because LastError is then not NO_ERROR, the Finally maps it
                        ' to AuthModeServer even if the function returns True.
                        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                            LastError = ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                        End If
                    End If
                End If

                RaiseEvent NextProgress(80)

                Dim ConfigAddress = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
                ' Address data is fetched only when its entry is DoLoad with LoadOption Device.
                If ConfigAddress.DoLoad AndAlso ConfigAddress.LoadOption = ELoadOption.Device Then
                    If Not GetAddressData() Then
                        Return False
                    End If
                End If


                RaiseEvent NextProgress(90)
                ' Box data is read whenever Address or Authentication is loaded. The count passed
                ' is the device's maximum number of user boxes, taken from m_targetDevice's box
                ' configuration and converted to Int32.
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) OrElse m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                    If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                        Return False
                    End If
                End If

                ' Any exception is reported as Another by the Catch, and the Function then returns
                ' the Boolean default, False.
                Return True
            Catch ex As Exception
                ' Sets Another, which the Finally replaces when LastError holds a mapped value.
                m_ErrorCode = IExecutableTask.EErrorCode.Another
            Finally
                ' Cleanup runs on every exit path: progress goes to 100, then the error is mapped,
                ' then logout and logger close. Each step sits in a Try so a failure here does not
                ' escape the function.
                Try
                    RaiseEvent NextProgress(100)
                    If LastError <> ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        ' The latest OpenAPI error detail is fetched before LastError is mapped to
                        ' an ErrorCode.
                        GetLastOpenApiError()
                        Select Case LastError
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.AuthMode
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = IExecutableTask.EErrorCode.AuthModeServer
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.UserCancel
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.Connect
                            Case ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.Authentication
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.Another
                        End Select

                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' Logout is called on every path, including a failed connect or a user cancel,
                    ' with the optional wait before and after it.
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Try
                        ' The logger created in the constructor is closed at the end of each
                        ' device load.
                        If Not myLogger Is Nothing Then myLogger.Close()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Each read converts m_ResultDevice to the v2 device type anew, and converts DeviceDataB02
        ''' in a separate call; the setter stores nothing.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IExecutableTask.Device
            Get
                Dim ResultData As DRADEVIO.bt.psa.v2.DataObject.CDevice
                ResultData = DataConvertV422.UnityToUnity.V422toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
                ResultData.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02)
                Return ResultData
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)

            End Set
        End Property

        ''' <summary>
        ''' Read after TaskEnd; it holds the value Execute last set.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False when a dialog opens and with True when it closes, through
        ''' progressSuspend and progressResume.
        ''' </summary>
        Public Event PauseProgress(ByVal on_off As Boolean) Implements IExecutableTask.PauseProgress

        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' Returns True if the All, Authentication or Address entry is DoLoad with LoadOption
        ''' Device. For example, Address with DoLoad and Device gives True even if All is not
        ''' loaded.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            '機能に関わらず、機器から読込む項目が含まれるものを取得する

            If isLoadFromDevice(_DeviceManagementInfo, EFunction.All) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Returns True only when the entry for this function has DoLoad set and LoadOption Device;
        ''' DoLoad with any other option gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            '機能別に、機器から読込む項目が含まれているかどうか

            Dim _item As CLoadConfig
            _item = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _item.DoLoad AndAlso _item.LoadOption = ELoadOption.Device Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Progress is paused before the parent is disabled; progressResume undoes the two steps in
        ''' reverse order.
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
        ''' Dialogs in LoadDeviceInfo can replace this instance, so reading it after Execute returns
        ''' the edited entry.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with 10 through 100 as the load advances; the calls in Execute and LoadDeviceInfo
        ''' set the values.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress

        Private m_LogFileName As String

        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(value As String)
                m_LogFileName = value
            End Set
        End Property

        ''' <summary>
        ''' Set only inside LoadDeviceInfo, so in local-file mode it keeps its earlier value.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode

        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(value As IExecutableTask.EErrorCode)
                m_ErrorCode = value
            End Set
        End Property

        Private m_DeviceDataList() As IDevice
        ''' <summary>
        ''' Built on the first read from m_ResultDevice and then cached; later changes to
        ''' m_ResultDevice do not show until the list is set to Nothing. The entries are: 0 a native
        ''' copy, then V42, V41, V345, V401, V34, V322, V40, V32, V31, V30, V23 and v2.
        ''' </summary>
        Public Property DeviceDataList() As IDevice() Implements IExecutableTask.DeviceDataList
            Get
                If m_DeviceDataList Is Nothing Then

                    ' ReDim with 12 gives indices 0 to 12, which is 13 slots, one for each entry
                    ' filled below.
                    ReDim m_DeviceDataList(12)
                    '引き継ぎが必要な項目のキーは設定
                    m_DeviceDataList(0) = m_ResultDevice.Copy

                    Dim Device20_23 As v2.DataObjectV23.CDevice
                    Dim Device20_23_V2 As DRADEVIO.bt.psa.v2.DataObject.CDevice
                    Dim Device30 As v3.DataObjectV30.CDevice
                    Dim Device30_31 As v3.DataObjectV31.CDevice
                    Dim Device33 As DataObjectV322.CDevice
                    Dim Device30_32 As v3.DataObjectV32.CDevice
                    Dim Device35 As DataObjectV345.CDevice
                    Dim Device30_34 As DataObjectV34.CDevice
                    Dim Device40 As DataObjectV401.CDevice
                    Dim Device30_40 As DataObjectV40.CDevice
                    Dim Device30_41 As DataObjectV41.CDevice
                    Dim Device30_42 As New DataObjectV42.CDevice

                    '最新バージョンに読み込んだ内容（v4.2.2.2で読み込まれた内容）をコピー
                    Device30_42 = DataConvertV422.UnityToUnity.V422toV42.CConvertDevice.DeviceToV42(m_ResultDevice).Copy
                    '最新バージョンに読み込んだ内容（v4.2.2.2で読み込まれた内容）に変換
                    Device30_42.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV42.CConvertDevice.DataDataToV42(m_ResultDevice.DeviceDataB02).Copy
                    ' The abbreviation collection is converted by its own converter after the
                    ' device data, replacing what DataDataToV42 produced.
                    Device30_42.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV42.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                    m_DeviceDataList(1) = Device30_42


                    Device30_41 = New DataObjectV41.CDevice
                    Device30_41 = DataConvertV422.UnityToUnity.V422toV41.CConvertDevice.DeviceToV41(m_ResultDevice).Copy
                    Device30_41.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV41.CConvertDevice.DataDataToV41(m_ResultDevice.DeviceDataB02).Copy
                    Device30_41.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV41.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(2) = Device30_41

                    Device35 = New DataObjectV345.CDevice
                    Device35 = DataConvertV422.UnityToUnity.V422toV345.CConvertDevice.DeviceToV345(m_ResultDevice).Copy
                    Device35.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV345.CConvertDevice.DataDataToV345(m_ResultDevice.DeviceDataB02).Copy
                    Device35.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV345.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(3) = Device35

                    Device40 = New DataObjectV401.CDevice
                    Device40 = DataConvertV422.UnityToUnity.V422toV401.CConvertDevice.DeviceToV401(m_ResultDevice).Copy
                    Device40.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV401.CConvertDevice.DataDataToV401(m_ResultDevice.DeviceDataB02).Copy
                    Device40.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV401.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(4) = Device40

                    Device30_34 = New DataObjectV34.CDevice
                    Device30_34 = DataConvertV422.UnityToUnity.V422toV34.CConvertDevice.DeviceToV34(m_ResultDevice).Copy
                    Device30_34.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV34.CConvertDevice.DataDataToV34(m_ResultDevice.DeviceDataB02).Copy
                    Device30_34.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV34.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(5) = Device30_34

                    Device33 = New DataObjectV322.CDevice
                    Device33 = DataConvertV422.UnityToUnity.V422toV322.CConvertDevice.DeviceToV322(m_ResultDevice).Copy
                    Device33.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV322.CConvertDevice.DataDataToV322(m_ResultDevice.DeviceDataB02).Copy
                    Device33.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV322.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(6) = Device33

                    Device30_40 = New DataObjectV40.CDevice
                    Device30_40 = DataConvertV422.UnityToUnity.V422toV40.CConvertDevice.DeviceToV40(m_ResultDevice).Copy
                    Device30_40.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV40.CConvertDevice.DataDataToV40(m_ResultDevice.DeviceDataB02).Copy
                    Device30_40.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV40.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(7) = Device30_40

                    Device30_32 = New v3.DataObjectV32.CDevice
                    Device30_32 = DataConvertV422.UnityToUnity.V422toV32.CConvertDevice.DeviceToV32(m_ResultDevice).Copy
                    Device30_32.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV32.CConvertDevice.DataDataToV32(m_ResultDevice.DeviceDataB02).Copy
                    Device30_32.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV32.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(8) = Device30_32

                    Device30_31 = New v3.DataObjectV31.CDevice
                    Device30_31 = DataConvertV422.UnityToUnity.V422toV31.CConvertDevice.DeviceToV31(m_ResultDevice).Copy
                    Device30_31.DeviceDataB02 = DataConvertV422.UnityToUnity.V422toV31.CConvertDevice.DataDataToV31(m_ResultDevice.DeviceDataB02).Copy
                    Device30_31.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V422toV31.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(9) = Device30_31

                    Device30 = New v3.DataObjectV30.CDevice
                    ' V30 is derived from the V31 object rather than from m_ResultDevice, so it
                    ' carries whatever the V31 conversion kept.
                    Device30 = DataConvertV422.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(Device30_31).Copy
                    Device30.DeviceDataB02 = DataConvertV422.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(Device30_31.DeviceDataB02).Copy
                    Device30.DeviceDataB02.Address.AbbrCollection = DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr.Convert(Device30_31.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(10) = Device30


                    Device20_23 = New v2.DataObjectV23.CDevice
                    ' V23 is chained from V30, and unlike the newer formats it gets no separate
                    ' abbreviation conversion.
                    Device20_23 = DataConvertV422.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(Device30).Copy
                    Device20_23.DeviceDataB02 = DataConvertV422.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(Device30.DeviceDataB02).Copy
                    m_DeviceDataList(11) = Device20_23

                    Device20_23_V2 = New DRADEVIO.bt.psa.v2.DataObject.CDevice
                    ' The v2 object is chained from V23, the last step of the chain that starts at
                    ' V31.
                    Device20_23_V2 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(Device20_23).Copy
                    Device20_23_V2.DeviceDataB02 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(Device20_23.DeviceDataB02).Copy
                    m_DeviceDataList(12) = Device20_23_V2
                End If
                Return m_DeviceDataList
            End Get
            Set(value As IDevice())
                m_DeviceDataList = value
            End Set
        End Property

        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)

        ''' <summary>
        ''' A linear search that returns the first entry whose Key equals key, or Nothing. It reads
        ''' the field directly, so the list holds entries only after DeviceDataList has been read or
        ''' assigned.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As IDevice Implements IExecutableTask.GetDevice
            Dim Ret As IDevice
            For Each Ret In m_DeviceDataList
                If Ret.Key.Equals(key) Then
                    Return Ret
                End If
            Next
            Return Nothing
        End Function
    End Class

End Namespace
