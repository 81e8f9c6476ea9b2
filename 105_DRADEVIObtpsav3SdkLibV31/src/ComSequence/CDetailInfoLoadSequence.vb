' Loads detailed information for one managed device, starting from an encrypted local cache file
' and refreshing sections from the device itself when the load configuration or the reload flag
' asks for it. Execute drives the run: it may prompt for the admin password, reads the cache into
' m_targetDevice and copies it to m_ResultDevice, then either calls LoadDeviceInfo to connect,
' confirm SSL, log in and fetch data, or calls ConfirmAdmin to check the login only. Modal dialogs
' are shown on the parent form's UI thread through Invoke and report back through the shared
' myDialogResult field, with the progress display paused around each one. Loaded sections are
' merged into the result device, and the full target device is written back to the cache.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Threading
Imports System.Windows.Forms

Namespace ComSequence
    ''' <summary>
    ''' Implements IComExecutable, so a caller sets Parent and DeviceManagementInfo, runs Execute,
    ''' then reads Device, ExecuteResult and the error properties; progress and pause requests go
    ''' out through events. Parent must be set before Execute whenever a dialog can appear, because
    ''' every dialog is marshalled through it.
    ''' </summary>
    Public Class CDetailInfoLoadSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' ***************************************************************
        ''' <summary>
        ''' Crypto Key
        ''' </summary>
        Private m_CryptoKey As String

        ''' ***************************************************************
        ''' <summary>
        ''' Flag whether to display the password check
        ''' </summary>
        Private m_ConfirmPassword As Boolean

        ''' ***************************************************************
        ''' <summary>
        ''' Flag whether to display the SSL check
        ''' </summary>
        Private m_ConfirmSsl As Boolean

        ''' ***************************************************************
        ''' <summary>
        ''' parent Form
        ''' </summary>
        Private m_ParentForm As Form


        ''' <summary>
        ''' Dialog instances are kept in fields because the parameterless show methods at the end of
        ''' the class read them after Invoke switches to the UI thread.
        ''' </summary>
        Private frmSSLWarning As Gui.FSSLWarning
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        Private frmCommunicationSetting As Gui.FCommunicationSetting
        ''' <summary>
        ''' Shared result slot written by the show methods. Callers reset it to None before each
        ''' Invoke so that a result left over from an earlier dialog is never read.
        ''' </summary>
        Private myDialogResult As DialogResult
        Private frmSSLNone_Warning As Gui.FSSLNone

        ''' ***************************************************************
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="_LogFolder">Log folder</param>
        ''' <param name="_DataFolder">Data folder</param>
        ''' <param name="_CryptoKey">Crypto Key</param>
        ''' <param name="_ConfirmPassword">Flag whether to display the password check</param>
        ''' <param name="_ConfirmSsl">Flag whether to display the SSL check</param>
        Public Sub New(ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _ConfirmPassword As Boolean, _
                       ByVal _ConfirmSsl As Boolean, _
                       ByVal _Reload As Boolean)

            '************************************************************************
            ' Call the constructor of the base class 
            MyBase.New(_LogFolder, _DataFolder)

            '************************************************************************
            '   initialize
            m_CryptoKey = _CryptoKey
            m_ConfirmPassword = _ConfirmPassword
            m_ConfirmSsl = _ConfirmSsl
            ' _Reload makes Execute call LoadDeviceInfo and copy the Authentication and Address
            ' sections even when the load configuration asks for no section from the device.
            m_Reload = _Reload

        End Sub


        ''' ***************************************************************
        ''' <summary>
        ''' Progress event
        ''' </summary>
        ''' <param name="percentage"> Progress percentage</param>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Returned by the Device property. It starts as a copy of the cached device and receives
        ''' refreshed sections only after a successful device load.
        ''' </summary>
        Private m_ResultDevice As DataObjectV31.CDevice
        ''' ***************************************************************
        ''' <summary>
        ''' Execution flag
        ''' </summary>
        Private m_ExecuteResult As Boolean

        ''' ***************************************************************
        ''' <summary>
        ''' Execution processing
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                ' Lets pending window messages run before the sequence starts raising progress and
                ' possibly showing dialogs.
                Application.DoEvents()

                ' Progress values raised by this class climb 10, 20, 30, 50, 80, 90 and 100 as the
                ' stages complete.
                RaiseEvent NextProgress(10)

                ' The password is asked for up front only when confirmation is requested and no
                ' saved password exists. Otherwise the login loop in LoadDeviceInfo or
                ' ConfirmAdmin prompts only after a failed login.
                If m_ConfirmPassword AndAlso m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    'Pause the progress bar
                    progressSuspend()
                    ' Control.Invoke blocks until showAdminPasswordInputView returns on the UI
                    ' thread, so myDialogResult already holds the user's answer on the next line.
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    ' A cancel ends Execute before any cache or device access. The Finally block
                    ' still raises TaskEnd and the final progress value.
                    If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        m_LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    End If
                    ' The dialog works on the management info it was given, so it is read back to
                    ' pick up the password the user entered.
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    progressResume()
                End If

                ' A missing or unreadable cache yields Nothing, and an empty device is used
                ' instead so the copies below have something to work on.
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                If m_targetDevice Is Nothing Then
                    m_targetDevice = New DataObjectV31.CDevice
                End If

                ' The result begins as the cached data. If no device load happens, or the load
                ' fails, Device still returns this cached copy.
                m_ResultDevice = m_targetDevice.Copy

                m_LastError = ESDKLIBERROR.NO_ERROR

                ' The device is contacted when a reload is forced or IsOnlyGetFromLastUpdate finds
                ' at least one section configured to load from the device. Example: Address has
                ' DoLoad True and FromDevice, so it returns False and LoadDeviceInfo runs.
                If m_Reload = True OrElse IsOnlyGetFromLastUpdate(m_DeviceManagementInfo) = False Then


                    m_ExecuteResult = LoadDeviceInfo()

                    If m_ExecuteResult Then

                        'Maintain local data
                        m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy


                        ' Admin info, the admin settings and the box data are copied back after
                        ' every successful load. Authentication and Address are copied only when
                        ' they were actually fetched, so cached copies of unfetched sections stay
                        ' in the result.
                        m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                        ' Authentication is refreshed only under the same condition LoadDeviceInfo
                        ' used to fetch it, or when a reload was forced.
                        If m_Reload = True OrElse isLoadFromDevice(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                        End If

                        If m_Reload = True OrElse isLoadFromDevice(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Address) Then
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy

                            ' FileListStamp and HeaderFooterInf are taken from the freshly loaded
                            ' target along with the address data, overwriting the values that came
                            ' from the admin settings copy just above.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf
                        End If

                        ' Box data is fetched on every successful load regardless of
                        ' configuration, so it is always copied.
                        m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                        ' DeviceData receives its own copy of the whole B02 block, separate from
                        ' the DeviceDataB02 sections merged above.
                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy


                        '************************************************************************
                        '   Write the data to the local
                        If Not CLocalFileConctol.SaveToCacheFile(m_targetDevice, _
                                                                       m_DataFolder, _
                                                                       m_DeviceManagementInfo, _
                                                                       m_CryptoKey) Then
                            'SDK error, attempting to get an error in the log

                            Return

                        End If

                    Else
                        '************************************************************************
                        'If SDK Error capture an error in the log, terminates

                        Return

                    End If

                Else '只更新管理员信息

                    '确认管理员, 只Login跟Logout

                    If ConfirmAdmin() = False Then

                        ' Only the login was checked here. m_ResultDevice still holds the cached
                        ' copy made before ConfirmAdmin replaced m_targetDevice with an empty
                        ' device.
                        Return

                    End If

                    ' In this branch success means the credentials worked. An early save-failure
                    ' return in the other branch leaves m_ExecuteResult as LoadDeviceInfo set it.
                    m_ExecuteResult = True
                End If

            Catch ex As Exception

            Finally


                ' Finally runs on every early Return and after any caught exception, so listeners
                ' always receive TaskEnd followed by 100 percent.
                RaiseEvent TaskEnd()

                RaiseEvent NextProgress(100)

            End Try
        End Sub

        ''' <summary>
        ''' Set only by the constructor and read by Execute to force a full device load.
        ''' </summary>
        Private m_Reload As Boolean = False
        ''' <summary>
        ''' Returns False as soon as any of Address, Authentication or DeviceAdministration is both
        ''' enabled and set to load from the device, and True when all three use other sources or
        ''' are disabled. The result is the negation of the one-argument isLoadFromDevice.
        ''' </summary>
        Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            Dim result As Boolean = True

            Dim MyLoadConfig As CLoadConfig
            MyLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Address)
            If MyLoadConfig.DoLoad AndAlso MyLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                Return False
            End If

            MyLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Authentication)
            If MyLoadConfig.DoLoad AndAlso MyLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                Return False
            End If

            MyLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.DeviceAdministration)
            If MyLoadConfig.DoLoad AndAlso MyLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                Return False
            End If

            Return True

        End Function

        ''' ***************************************************************
        ''' <summary>
        ''' Load data from the device
        ''' </summary>
        ''' <returns>After Load success or failure</returns>
        Public Function LoadDeviceInfo() As Boolean

            ' Error state is reset at the start so a failure code from an earlier run is not
            ' carried into this one. The Finally block checks LastError to decide whether to fetch
            ' OpenAPI error details.
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            ' Guards direct callers. Execute has already assigned a cached or empty device by this
            ' point.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New DataObjectV31.CDevice
            End If

            RaiseEvent NextProgress(20)

            Try


                Dim BackupMyLoggerConfig As Boolean = m_DeviceManagementInfo.OpenApiInfo.SSLOn
                ' On a connection failure the OpenAPI error is read first. Only a password
                ' mismatch offers the communication settings dialog and one more Connect. Any
                ' other failure returns at once with a CONNECT error.
                If Connect(m_DeviceManagementInfo) = False Then
                    'If the connection fails, use the existing certificate SSL to retry'
                    GetLastOpenApiError()

                    '// if the current error is unmatched password error , then may show password change dialog directly.
                    If (COapError.PasswordMismatch.Equals(LastOapError_ErrorDetails)) Then

                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = Windows.Forms.DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        'Pause the progress bar
                        progressSuspend()
                        ' Blocks until the communication settings dialog closes on the UI thread.
                        ' Cancel releases the form and returns USER_CANCEL.
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            frmCommunicationSetting.Dispose()
                            Return False
                        End If
                        progressResume()
                        ' The edited management info replaces the current one, so the retry and
                        ' every later step use the user's corrected settings.
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        frmCommunicationSetting.Dispose()

                        '// connect the  MFP failed.
                        If (Connect(m_DeviceManagementInfo) = False) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        ' The Finally block below still runs, logging out, disconnecting and
                        ' closing the logger even though no connection was made.
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' The certificate block is cleared and assigned back before the device certificate
                ' is read. The SSL dialog below reads Issuer, Subject and Validity from this same
                ' object.
                Dim myDeviceAdminInfo As DataObjectV31.Device.CDeviceAdminInfo = m_targetDevice.AdminDeviceInfo

                Dim myTbsCertificateInf As DataObjectV31.Device.AdminInfo.CTbsCertificateInf = _
                    myDeviceAdminInfo.TbsCertificateInf
                Converter.CAdminConverter.ClearTbsCertificate(myTbsCertificateInf)
                myDeviceAdminInfo.TbsCertificateInf = myTbsCertificateInf


                Dim myCertificateReta As Boolean = GetDevSSLCertificate()

                '************************************************************************
                '   display SSL verification dialog
                If m_ConfirmSsl Then
                    ' Only one of the two warnings is shown, chosen by the SSL setting: with SSL
                    ' on the user confirms the certificate, with SSL off the user confirms the
                    ' unencrypted connection.
                    If m_DeviceManagementInfo.OpenApiInfo.SSLOn = True Then
                        'Pause the progress bar
                        progressSuspend()

                        frmSSLWarning = New Gui.FSSLWarning
                        myDialogResult = Windows.Forms.DialogResult.None
                        frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                        frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                        frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                        frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName
                        'The first part of the new SSL Certificate
                        frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                        ' Issuer, subject and validity term shown to the user come from
                        ' m_targetDevice's certificate block, which was cleared just before the
                        ' certificate was read.
                        frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                        frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm


                        ' Blocks until the user answers. Only Yes continues; any other result,
                        ' including closing the window, is treated as a cancel.
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showSSLFrmMessage))

                        'If user choose "Yes", retrieve the info from Device and update cache file.
                        If (myDialogResult = Windows.Forms.DialogResult.Yes) Then
                            ' Marks SSL as confirmed in the management info, which is the same
                            ' object passed to the save call in Execute after a successful load.
                            m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                        Else
                            progressResume()

                            LastError = ESDKLIBERROR.USER_CANCEL

                            frmSSLWarning.Dispose()
                            frmSSLWarning = Nothing
                            Return False
                        End If
                        frmSSLWarning.Dispose()
                        frmSSLWarning = Nothing

                        '************************************************************************
                        'Resume the progress bar
                        progressResume()

                    ElseIf m_ConfirmSsl AndAlso m_DeviceManagementInfo.OpenApiInfo.SSLOn = False Then

                        'Pause the progress bar
                        progressSuspend()

                        ' Warning dialog for a connection without SSL, filled only with
                        ' identifying fields because there is no certificate to show.
                        frmSSLNone_Warning = New Gui.FSSLNone
                        myDialogResult = Windows.Forms.DialogResult.None
                        frmSSLNone_Warning.RegisterName = m_DeviceManagementInfo.RegisterName
                        frmSSLNone_Warning.IpAddress = m_DeviceManagementInfo.HostAddress
                        frmSSLNone_Warning.GroupName = m_DeviceManagementInfo.GroupName
                        frmSSLNone_Warning.ModelName = m_DeviceManagementInfo.ModelName
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowSSLNone_WarningMessage))

                        ' Any result other than OK, such as Cancel or closing the dialog, ends the
                        ' load with USER_CANCEL.
                        If (myDialogResult <> Windows.Forms.DialogResult.OK) Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False

                        End If

                        '************************************************************************
                        'Resume the progress bar
                        progressResume()
                    End If


                End If

                ' At most two login attempts with one password prompt between them. i = 0 fails,
                ' the user enters a password and i becomes 1; a second failure returns LOGIN, and
                ' a success leaves through Exit Do, so the loop never ends without a login.
                Dim i As Integer = 0
                Do
                    If Not Login(m_DeviceManagementInfo) Then
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        End If

                        ' A new password form is created on each prompt and disposed on every exit
                        ' path inside this block.
                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                        myDialogResult = Windows.Forms.DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        'Pause the progress bar
                        progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                        If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            frmAdminPasswordInputView.Dispose()
                            Return False
                        End If
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                        frmAdminPasswordInputView.Dispose()
                        progressResume()

                    Else
                        Exit Do
                    End If
                    i = i + 1
                Loop While i <= 1

                ' AFTER_LOGIN_WAIT is passed to Thread.Sleep, so it is in milliseconds. Zero skips
                ' the pause.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '************************************************************************
                '   Get the  definition file
                GetWsdlInf()

                ' GetAdminDataCommon is required on every load; its failure ends the load before
                ' any configured section is fetched.
                RaiseEvent NextProgress(30)

                If GetAdminDataCommon() = False Then
                    Return False
                End If

                Dim MyLoadConfigAdmin As CLoadConfig
                MyLoadConfigAdmin = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.DeviceAdministration)
                ' Each section is fetched only when enabled and set to load from the device, using
                ' the same test as isLoadFromDevice. Any failing fetch ends the load.
                If MyLoadConfigAdmin.DoLoad AndAlso MyLoadConfigAdmin.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                    If GetAdminData() = False Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(50)


                Dim MyLoadConfigAuth As CLoadConfig
                MyLoadConfigAuth = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Authentication)
                If MyLoadConfigAuth.DoLoad AndAlso MyLoadConfigAuth.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                    If GetAuthData() = False Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(80)

                Dim MyLoadConfig As CLoadConfig
                MyLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Address)
                If MyLoadConfig.DoLoad AndAlso MyLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                    If GetAddressData() = False Then
                        Return False
                    End If
                End If


                RaiseEvent NextProgress(90)

                ' Box data is fetched unconditionally, sized by the user box maximum from
                ' m_targetDevice's box configuration, which Convert.ToInt32 turns into an Integer.
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If

                ' Reuses the Address configuration from above. Box names in abbreviated and
                ' program key addresses are filled in from the box list, so this step depends on
                ' GetBoxData having run first.
                If MyLoadConfig.DoLoad AndAlso MyLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                ' Return True still passes through the Finally block, so the session is closed
                ' before the caller sees the result.
                Return True

            Catch ex As Exception

            Finally


                ' Cleanup runs after success, early returns and caught exceptions alike, and is
                ' wrapped in its own Try so a cleanup failure cannot escape the function.
                Try
                    RaiseEvent NextProgress(100)

                    ' OpenAPI error details are fetched only when a failure code was set.
                    If (LastError <> ESDKLIBERROR.NO_ERROR) Then
                        GetLastOpenApiError()
                    End If

                    ' The same wait brackets Logout so the device gets a pause before and after
                    ' the logout request.
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '************************************************************************
                    'Logout
                    Logout()
                    '************************************************************************
                    'wait
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    '************************************************************************
                    'disconnect
                    DisConnect()


                    Try
                        '************************************************************************
                        ' Close resources
                        If Not myLogger Is Nothing Then
                            ' The logger is closed inside a nested Try so a close failure does not
                            ' stop the references from being released below.
                            myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try


                    '************************************************************************
                    'release the object
                    m_sdk = Nothing

                    'release memory

                    System.GC.Collect()

                Catch ex As Exception

                End Try


            End Try

            ' Reached only when an exception was caught in the Try block, because every other path
            ' returns earlier.
            Return False

        End Function

        ''' ***************************************************************
        ''' <summary>
        ''' Result device
        ''' </summary>
        Public Property Device() As DataObjectV31.CDevice Implements IComExecutable.Device

            Get

                ' Returns the merged result device, not the raw target device that was saved to
                ' the cache.
                Return m_ResultDevice

            End Get

            Set(ByVal value As DataObjectV31.CDevice)

                m_ResultDevice = value

            End Set

        End Property

        ''' ***************************************************************
        ''' <summary>
        ''' Parent Form
        ''' </summary>
        ''' <returns>Parent Form</returns>
        Public Property Parent() As Form Implements IComExecutable.Parent

            Get
                ' The getter returns the stored parent. The dialogs
                ' always use the stored m_ParentForm.
                Return m_ParentForm
            End Get

            Set(ByVal value As Form)
                ' The dialogs in this class all use this stored form both to marshal through
                ' Invoke and as their owner window.
                m_ParentForm = value
            End Set

        End Property

        ''' ***************************************************************
        ''' <summary>
        ''' when the progress need to suspend, this event will be fired
        ''' </summary>
        ''' <param name="isContinued">indicate whether this progress should be continus
        ''' If true, it indicates the progress bar will start to go on, otherwise, it just will be suspended.
        ''' </param>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress

        ''' ***************************************************************
        ''' <summary>
        ''' This event will be triggered when the task is end.
        ''' </summary>
        Private Event TaskEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

        ''' ***************************************************************
        ''' <summary>
        ''' get the result of execute
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult

            Get

                ' Set by Execute. True means the device load succeeded or, in the confirm-only
                ' branch, that the login succeeded.
                Return m_ExecuteResult

            End Get

        End Property

        ''' ***************************************************************
        ''' <summary>
        ''' Last Error
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo

            Get

                Return m_LastError

            End Get

            Set(ByVal value As ESDKLIBERROR)

                m_LastError = value

            End Set

        End Property

        ''' ***************************************************************
        ''' <summary>
        ''' Last OPENAPI Error Detail
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail

            Get

                Return m_LastOpenApiError

            End Get

            Set(ByVal value As String)

                m_LastOpenApiError = value

            End Set

        End Property

        ''' ***************************************************************
        ''' <summary>
        ''' Get the data of the current operation
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo

            Get

                Return m_DeviceManagementInfo

            End Get

            Set(ByVal value As CDeviceManagementInfo)

                m_DeviceManagementInfo = value

            End Set

        End Property

        ''' ***************************************************************
        ''' <summary>
        ''' Last SDK error information
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo

            Get

                Return m_LastSdkError

            End Get

            Set(ByVal value As Integer)

                m_LastSdkError = value

            End Set

        End Property

        ''' ***************************************************************
        ''' <summary>
        ''' All the percentage which needs to show in the progress bar between (0, 10) %.
        ''' </summary>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress


        ''' <summary>
        ''' True when any of DeviceAdministration, Authentication or Address is set to load from the
        ''' device, checked in that order with the two-argument overload.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.DeviceAdministration) Then

                Return True

            End If

            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Authentication) Then

                Return True

            End If

            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Address) Then

                Return True

            End If

            Return False

        End Function

        ''' <summary>
        ''' A section counts as loaded from the device only when DoLoad is set and LoadOption is
        ''' FromDevice. A disabled section set to FromDevice returns False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As InterfaceDefine.CEnumDefine.EFunction) As Boolean

            Dim oLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If oLoadConfig.DoLoad AndAlso oLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then

                Return True

            End If

            Return False

        End Function

        ''' <summary>
        ''' Pause the progress bar
        ''' </summary>
        Private Sub progressSuspend()

            ' False asks listeners to pause. progressResume sends True, and the two calls bracket
            ' every dialog in this class.
            RaiseEvent PauseProgress(False)

        End Sub

        ''' <summary>
        ''' Resume the progress bar
        ''' </summary>
        Private Sub progressResume()

            'Restart thread
            RaiseEvent PauseProgress(True)

        End Sub


        ''' ***************************************************************
        ''' <summary>
        ''' LogFileName
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName

            Get

                ' Returns an empty string when no logger exists instead of reading FileName from
                ' Nothing.
                If myLogger Is Nothing Then

                    Return ""

                End If

                Return myLogger.FileName

            End Get

        End Property

        ''' <summary>
        ''' Runs the same connect, password mismatch and login retry steps as LoadDeviceInfo without
        ''' the SSL dialogs or any data fetch, then logs out and disconnects in Finally. It returns
        ''' True when the login succeeded.
        ''' </summary>
        Public Function ConfirmAdmin() As Boolean

            ' m_targetDevice is replaced by an empty device. Execute has already copied the cached
            ' data into m_ResultDevice before calling this.
            m_targetDevice = New DataObjectV31.CDevice

            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            m_DeviceManagementInfo = m_DeviceManagementInfo

            Try


                ' Same recovery as LoadDeviceInfo: only a password mismatch opens the
                ' communication settings dialog and allows one more Connect.
                If Connect(m_DeviceManagementInfo) = False Then
                    'If the connection fails, use the existing certificate SSL to retry
                    GetLastOpenApiError()

                    '// if the current error is unmatched password error , then may show password change dialog directly.
                    If (COapError.PasswordMismatch.Equals(LastOapError_ErrorDetails)) Then

                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = Windows.Forms.DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        'Pause the progress bar
                        progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            frmCommunicationSetting.Dispose()
                            Return False
                        End If
                        progressResume()
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        frmCommunicationSetting.Dispose()

                        '// connect the  MFP failed.
                        If (Connect(m_DeviceManagementInfo) = False) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If


                ' At most two login attempts with a password prompt between them, as in
                ' LoadDeviceInfo.
                Dim i As Integer = 0
                Do
                    If Not Login(m_DeviceManagementInfo) Then
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        End If

                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                        myDialogResult = Windows.Forms.DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        'Pause the progress bar
                        progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                        If (myDialogResult = Windows.Forms.DialogResult.Cancel) Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            frmAdminPasswordInputView.Dispose()
                            Return False
                        End If
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                        frmAdminPasswordInputView.Dispose()
                        progressResume()

                    Else

                        Exit Do
                    End If
                    i = i + 1
                Loop While i <= 1

                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The Finally block still logs out and disconnects, so success here leaves no open
                ' session.
                Return True

            Catch ex As Exception
            Finally

                ' Unlike LoadDeviceInfo, this cleanup does not raise progress, does not fetch
                ' OpenAPI error details and does not wait before Logout.
                Try


                    '************************************************************************
                    'Logout
                    Logout()
                    '************************************************************************
                    'wait
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    '************************************************************************
                    'disconnect
                    DisConnect()

                    Try
                        '************************************************************************
                        ' Close resources
                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try


                    '************************************************************************
                    'release the object
                    m_sdk = Nothing

                Catch ex As Exception

                End Try


            End Try
            ' Reached only after a caught exception, because the other paths return inside the Try
            ' block.
            Return False
        End Function

        Private Sub showSSLFrmMessage()
            ' Runs on the UI thread through Invoke and shows the dialog modally with the parent
            ' form as owner, storing the result for the worker thread to read.
            myDialogResult = frmSSLWarning.ShowDialog(m_ParentForm)
        End Sub

        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_ParentForm)
        End Sub
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_ParentForm)
        End Sub

        Private Sub ShowSSLNone_WarningMessage()
            myDialogResult = frmSSLNone_Warning.ShowDialog(m_ParentForm)
        End Sub
        ''' <summary>
        ''' Parameterless delegate type used to pass the show methods to Control.Invoke.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()

    End Class
End Namespace
