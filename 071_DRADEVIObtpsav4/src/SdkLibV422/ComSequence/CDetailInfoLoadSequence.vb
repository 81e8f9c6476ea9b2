' Loads a device's detail information, starting from a locally stored copy and, when a reload is
' requested or the load configuration asks for it, connecting to the device, logging in and
' pulling admin, authority-group, address and box data over its API. Execute drives the run: an
' optional admin password prompt, reading the local file, then either LoadDeviceInfo for a device
' load or ConfirmAdmin for a login check only, with progress, pause and task-end events raised to
' the caller throughout. Fetched data lands in m_targetDevice, while m_ResultDevice, exposed
' through Device, starts as a copy of the local data and receives device sections only after a
' successful load. Every dialog is built on the calling thread but shown through
' m_ParentForm.Invoke, and its answer comes back through the shared myDialogResult field. Errors
' are kept in m_LastError rather than thrown, so callers read LastErrorInfo and ExecuteResult
' after Execute returns.
Imports System.Threading
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV422.ComSequence

    ''' <summary>
    ''' Parent must be set before Execute, because every dialog is shown through m_ParentForm.Invoke
    ''' and owned by that form.
    ''' </summary>
    Public Class CDetailInfoLoadSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Value handed out by Device: a copy of the locally stored device until a successful load
        ''' copies the chosen device sections into it.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Passed to CLocalFileConctol both when reading the local file and when saving the cache
        ''' file.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' When True and the admin password is not saved, Execute asks for it before reading
        ''' anything.
        ''' </summary>
        Private m_ConfirmPassword As Boolean
        ''' <summary>
        ''' When True, LoadDeviceInfo shows a certificate warning (SSL on) or a no-SSL warning (SSL
        ''' off) after connecting; any answer other than accept ends the load as a user cancel.
        ''' </summary>
        Private m_ConfirmSsl As Boolean
        ''' <summary>
        ''' Forces a device load and the copying of the admin, authentication and address sections,
        ''' whatever the load configuration says.
        ''' </summary>
        Private m_Reload As Boolean = False

        ''' <summary>
        ''' Name of the API method currently invoked by reflection; copied to m_LastErrorApi when
        ''' that method does not report success.
        ''' </summary>
        Private m_CurrentApiName As String

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Read through ExecuteResult; set True after a successful device load or after
        ''' ConfirmAdmin succeeds on the local-only path.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for every dialog and the control whose Invoke runs them; stored by the
        ''' Parent setter.
        ''' </summary>
        Private m_ParentForm As Form

        ''' <summary>
        ''' Raised with False before a dialog is shown and True after it closes, through
        ''' progressSuspend and progressResume.
        ''' </summary>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Declared Private but still satisfies IComExecutable.TakEnd; raised once from Execute's
        ''' Finally block.
        ''' </summary>
        Private Event TaskEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress
        ''' <summary>
        ''' The dialog fields are shared with the show methods, because showMessageDelegate takes no
        ''' arguments and the form must reach the Invoke target through instance state.
        ''' </summary>
        Dim frmSSLWarning As FSSLWarning
        Dim frmAdminPasswordInputView As AdminPasswordInputView
        Dim frmCommunicationSetting As FCommunicationSetting
        ''' <summary>
        ''' Reset to None before each dialog and read after Invoke returns, so it always holds the
        ''' answer of the most recent dialog.
        ''' </summary>
        Dim myDialogResult As DialogResult
        Dim frmSSLNone_Warning As FSSLNone
        ''' <summary>
        ''' Raised with an empty string when Execute starts and re-raised by OnNextDevice for status
        ''' messages.
        ''' </summary>
        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice


        ''' <summary>
        ''' Only stores the settings; the data folder given to the base class is where the local
        ''' device file and cache file are read and written.
        ''' </summary>
        Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, _
                ByVal _CryptoKey As String, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_ConfirmPassword = _ConfirmPassword
            m_ConfirmSsl = _ConfirmSsl
            m_Reload = _Reload
        End Sub

        ''' <summary>
        ''' Progress runs 10, then 20 to 95 inside LoadDeviceInfo, and ends at 100 from the Finally
        ''' block on every exit, including cancels and exceptions.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10)
                RaiseEvent NextDevice("") 'Input start here

                ' The password prompt appears only when confirmation is requested and the stored
                ' admin info does not keep the password.
                If m_ConfirmPassword AndAlso _
                    Not m_DeviceManagementInfo.AdminInfo.SavePassword Then

                    'Admin
                    frmAdminPasswordInputView = New AdminPasswordInputView
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    ' The caller's progress display is paused first so it does not advance while
                    ' the modal dialog waits for input.
                    progressSuspend()

                    ' Invoke is synchronous, so myDialogResult already holds the user's answer
                    ' when this line returns.
                    Me.m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                    ' Cancel ends Execute with USER_CANCEL without touching m_ExecuteResult; the
                    ' Finally block still raises TaskEnd and NextProgress(100).
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        Me.progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        m_LastError = ESDKLIBERROR.USER_CANCEL
                        frmAdminPasswordInputView.Dispose()
                        Exit Sub
                    End If
                    ' The dialog's copy, carrying the entered password, replaces the current
                    ' management info used for every later connection.
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    frmAdminPasswordInputView.Dispose()
                    progressResume()
                End If


                '-----------------------------------------------------------------------------
                'Load from file
                '-----------------------------------------------------------------------------
                m_targetDevice = CLocalFileConctol.LoadLocalFile(Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
                ' A missing or unreadable local file leaves Nothing, so an empty device is used
                ' and the code below never dereferences Nothing.
                If m_targetDevice Is Nothing Then m_targetDevice = New CDevice

                'HDD check
                If String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                    ' An empty Installed value counts as an HDD being present; LoadDeviceInfo
                    ' compares this flag with what the device reports to decide whether to drop
                    ' box data.
                    m_HddState = True
                Else
                    m_HddState = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End If

                ' A copy, so changes made to m_targetDevice while loading reach the result only
                ' through the explicit copies below.
                m_ResultDevice = m_targetDevice.Copy

                ' Cleared here so that any error set later can be told apart from a failure that
                ' set no code.
                m_LastError = ESDKLIBERROR.NO_ERROR
                '-----------------------------------------------------------------------------
                '再取得の場合又は、情報だけ読み込みの設定がされていない場合
                '-----------------------------------------------------------------------------
                If m_Reload OrElse Not IsOnlyGetFromLastUpdate(m_DeviceManagementInfo) Then
                    ' m_targetDevice still holds the local file data here, so sections not fetched
                    ' keep their stored values.
                    m_ExecuteResult = LoadDeviceInfo()
                    If m_ExecuteResult Then
                        'Bug #6961 Start
                        m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                        'Bug #6961 End
                        m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                        If m_Reload OrElse isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.AdminSetting) Then
                            m_ResultDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy
                        End If

                        If m_Reload OrElse isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.AuthorityGroup) Then
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                        End If
                        ' Address data and the file-list stamp and header/footer settings are
                        ' taken from the device copy only when addresses were loaded from it.
                        If m_Reload OrElse isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.Address) Then
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf
                        End If

                        'BUG-8649/$008E 対応  2013.3.29
                        'Data Save & Load
                        m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                        ' DeviceData receives the whole B02 block of m_targetDevice, including
                        ' sections that were not read from the device and still hold local values.
                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                        ' The cache file is written from m_targetDevice, not from m_ResultDevice.
                        CLocalFileConctol.SaveToCacheFile(m_targetDevice, Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)

                    Else
                        ' A failed load that recorded no specific error is reported as UNKNOWN.
                        If m_LastError = ESDKLIBERROR.NO_ERROR Then
                            m_LastError = ESDKLIBERROR.UNKNOWN
                        End If
                    End If
                Else
                    ' On the local-only path the device is still connected and logged into to
                    ' check the admin credentials; a failure returns with m_ExecuteResult
                    ' unchanged.
                    If Not ConfirmAdmin() Then
                        Exit Sub
                    End If

                    'BUG-10902対応 2013.12.12
                    m_ExecuteResult = True 'e-Kinoのために必要。
                End If

            Catch ex As ThreadAbortException
                ' On thread abort a logout is attempted with errors ignored; the runtime raises
                ' the abort again at the end of this Catch, and the Finally block still runs.
                Try
                    Logout()
                Catch ex1 As Exception
                End Try
                Try
                Catch ex2 As Exception

                End Try
                ' Recorded as a user cancel so the caller sees a cancel, not a failure of unknown
                ' cause.
                m_ExecuteResult = False
                m_LastError = ESDKLIBERROR.USER_CANCEL

            Catch ex As Exception
                ' Other exceptions become UNKNOWN only when no result was produced and no specific
                ' error was recorded first.
                If Not m_ExecuteResult AndAlso m_LastError = ESDKLIBERROR.NO_ERROR Then
                    m_LastError = ESDKLIBERROR.UNKNOWN
                End If
            Finally
                ' Raised on every path out of Execute, so the caller can rely on exactly one
                ' TaskEnd per run.
                RaiseEvent TaskEnd()
                RaiseEvent NextProgress(100)
            End Try
        End Sub

        ''' <summary>
        ''' Returns False as soon as any of Address, AuthorityGroup or AdminSetting is set to load
        ''' from the device; otherwise returns True if at least one of them is set to load at all,
        ''' and False if none is.
        ''' </summary>
        Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            Dim result As Boolean = True

            Dim Config As CLoadConfig

            ' ItemByFunction must return a config for each of the three functions, since its
            ' fields are read without a Nothing check.
            Config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
            If Config.DoLoad AndAlso Config.LoadOption = ELoadOption.FromDevice Then
                Return False
            Else
                ' The first function assigns result; the next two combine with Or, so any single
                ' DoLoad makes the final value True.
                result = Config.DoLoad
            End If


            Config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthorityGroup)
            If Config.DoLoad AndAlso Config.LoadOption = ELoadOption.FromDevice Then
                Return False
            Else
                result = result Or Config.DoLoad
            End If

            Config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AdminSetting)
            If Config.DoLoad AndAlso Config.LoadOption = ELoadOption.FromDevice Then
                Return False
            Else
                result = result Or Config.DoLoad

            End If
            ' Example: all three DoLoad False gives False, so Execute still takes the device path
            ' even though no section is fetched from the device.
            Return result

        End Function

        ''' <summary>
        ''' Returns True only from the end of the Try block; every exit, successful or not, passes
        ''' through Finally, which logs out and closes the logger. apiList collects method names
        ''' that the Get*Data calls leave to be invoked by reflection later.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean
            Dim apiList As New System.Collections.Specialized.StringCollection()

            If m_targetDevice Is Nothing Then m_targetDevice = New CDevice

            RaiseEvent NextProgress(20)
            'Connect Device

            'Login 
            Try
                Dim sslted As Boolean = m_DeviceManagementInfo.OpenApiInfo.SSLOn

                ' When the connection fails with a password-mismatch detail in m_Fault, the
                ' communication settings dialog is offered and one retry made; any other failure
                ' ends with CONNECT.
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    '通信エラーしport番号で失敗している可能性がある。
                    '再度、portで失敗した場合も
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New FCommunicationSetting
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        Me.m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            frmCommunicationSetting.Dispose()
                            Return False
                        Else
                            progressResume()
                        End If
                        ' Settings edited in the dialog replace the current ones before the retry.
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        frmCommunicationSetting.Dispose()

                        ' A second connection failure ends the load; the dialog is not offered
                        ' again.
                        If Not Me.Connect(m_DeviceManagementInfo) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                'BUG-10409/$00B9対応 2013.8.20
                If m_ConfirmSsl = True Then

                    If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                        'SSl Warning
                        frmSSLWarning = New FSSLWarning
                        myDialogResult = DialogResult.None
                        progressSuspend()
                        frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                        frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                        frmSSLWarning.ModelName = Me.m_DeviceManagementInfo.ModelName
                        frmSSLWarning.GroupName = Me.m_DeviceManagementInfo.GroupName
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer = Me.m_Req.Certificate.Issuer
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject = Me.m_Req.Certificate.Subject
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notBefore = Me.m_Req.Certificate.GetEffectiveDateString
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notAfter = Me.m_Req.Certificate.GetExpirationDateString
                        frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                        frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                        frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()
                        Me.m_ParentForm.Invoke(New showMessageDelegate(AddressOf showSSLFrmMessage))
                        ' Only Yes accepts the certificate and marks SSL as confirmed; any other
                        ' answer cancels.
                        If myDialogResult = Windows.Forms.DialogResult.Yes Then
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
                        progressResume()

                        '#11359(bug)以下のコードで容認:
                    ElseIf m_ConfirmSsl AndAlso Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                        'SSL設定なし警告機能        ※リリース後に作成
                        progressSuspend()
                        ' Warns that the connection does not use SSL; only OK lets the load go on.
                        frmSSLNone_Warning = New FSSLNone
                        myDialogResult = DialogResult.None
                        frmSSLNone_Warning.RegisterName = Me.m_DeviceManagementInfo.RegisterName
                        frmSSLNone_Warning.IpAddress = Me.m_DeviceManagementInfo.HostAddress
                        frmSSLNone_Warning.GroupName = Me.m_DeviceManagementInfo.GroupName
                        frmSSLNone_Warning.ModelName = Me.m_DeviceManagementInfo.ModelName
                        Me.m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowSSLNone_WarningMessage))
                        ' Disposing before the check is harmless because the answer is already in
                        ' myDialogResult.
                        frmSSLNone_Warning.Dispose()
                        If myDialogResult <> Windows.Forms.DialogResult.OK Then
                            'NG
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            progressResume()
                        End If
                    End If

                End If

                ' Two login attempts: a first failure prompts for the admin password and retries,
                ' a second failure ends with LOGIN, and Cancel in the prompt ends with
                ' USER_CANCEL.
                For idx As Integer = 0 To 1

                    If Me.Login() Then
                        Exit For
                    Else
                        If idx = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        Else
                            'Admin
                            frmAdminPasswordInputView = New AdminPasswordInputView
                            myDialogResult = DialogResult.None
                            frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                            progressSuspend()

                            Me.m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                            If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                                progressResume()
                                LastError = ESDKLIBERROR.USER_CANCEL
                                frmAdminPasswordInputView.Dispose()
                                Return False
                            End If
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            frmAdminPasswordInputView.Dispose()
                            progressResume()
                        End If
                    End If
                Next
                ' The same wait is applied after login here and around logout in Finally.
                If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)

                GetSupportMessage()
                GetWsdlInf()
                ' Example: local data with an empty Installed value set m_HddState True; if the
                ' device now reports no HDD, the target device is replaced by an empty one so no
                ' box data from the local file remains.
                If GetDeviceInfo_Option() Then
                    'BUG-9646 2013.5.28
                    If Not String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                        'FormでHDDがない場合にBOXデータの取得は行わないようにしている
                        'BUG-9646対応のための保険的な処理HDDがない場合にBOXデータを削除
                        If Me.m_HddState AndAlso Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                            Dim tmp As New CDevice
                            ' Only the certificate info captured during the SSL check is carried
                            ' over into the fresh device.
                            tmp.AdminDeviceInfo.TbsCertificateInf = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Copy
                            Me.m_targetDevice = tmp.Copy
                        End If
                    End If
                End If

                RaiseEvent NextProgress(30)
                '_Admin
                If Not GetAdminDataCommon(apiList) Then
                    Return False
                End If

                'AdminSetting
                Dim Config As CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AdminSetting)
                ' Same test as isLoadFromDevice, repeated here for each section.
                If Config.DoLoad AndAlso Config.LoadOption = ELoadOption.FromDevice Then
                    '_Admin2
                    If Not GetAdminData(apiList) Then
                        Return False
                    End If
                End If

                ' Progress 50, 80 and 90 mark the authority-group, address and API-list phases.
                RaiseEvent NextProgress(50)
                '_Auth
                Dim ConfigAuth As CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthorityGroup)
                If ConfigAuth.DoLoad AndAlso ConfigAuth.LoadOption = ELoadOption.FromDevice Then
                    If Not GetAuthData(apiList) Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(80)
                '_Address
                Dim ConfigAddr As CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
                If ConfigAddr.DoLoad AndAlso ConfigAddr.LoadOption = ELoadOption.FromDevice Then
                    If Not GetAddressData(apiList) Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(90)

                'apiList
                Dim t As Type = Me.GetType
                ' Looks up the NowExcutingStatus event by reflection, builds a delegate of its
                ' handler type bound to OnNextDevice and subscribes through the add accessor, so
                ' its status messages are re-raised as NextDevice.
                Dim oPropInfo As System.Reflection.EventInfo = t.GetEvent("NowExcutingStatus")
                Dim dType As Type = oPropInfo.EventHandlerType
                Dim method As System.Reflection.MethodInfo = GetType(CDetailInfoLoadSequence).GetMethod("OnNextDevice")

                Dim handler As [Delegate] = [Delegate].CreateDelegate(dType, Me, method)
                Dim AddHandlerMethodInfo As System.Reflection.MethodInfo = oPropInfo.GetAddMethod()
                AddHandlerMethodInfo.Invoke(Me, New Object() {handler})

                ' Each name in apiList must be a public parameterless method on this object's
                ' runtime type; the first one that does not report success stops the load and is
                ' recorded in m_LastErrorApi.
                For i As Integer = 0 To apiList.Count - 1
                    RaiseEvent NextProgress(95)
                    m_CurrentApiName = apiList.Item(i)
                    Dim result As Object
                    Dim bResult As Boolean
                    Dim MthodInfo As System.Reflection.MethodInfo = t.GetMethod(m_CurrentApiName)
                    result = MthodInfo.Invoke(Me, Nothing)

                    ' bResult has no initializer, so Visual Basic keeps its value from the
                    ' previous pass: a Nothing result fails on the first name but after a True
                    ' result it counts as success.
                    If Not result Is Nothing Then
                        bResult = Convert.ToBoolean(result)
                    End If
                    If Not bResult Then
                        Me.m_LastErrorApi = m_CurrentApiName
                        Return False
                    End If
                Next

                '#9640 
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' Box data is read for the user box count taken from the loaded box
                    ' configuration, and a failure ends the load.
                    Return False
                End If
                'ボックス名を更新
                If ConfigAddr.DoLoad AndAlso ConfigAddr.LoadOption = ELoadOption.FromDevice Then
                    ' Box names shown in abbreviated and program-key addresses are refreshed from
                    ' the user box list, only when address data came from the device.
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                Return True
            Catch ex As Exception
            Finally
                Try
                    ' This block runs on success as well, so progress 100, logout and logger close
                    ' follow every call, and the True return value is kept.
                    RaiseEvent NextProgress(100)

                    'Get ErrorInfo2
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' Error details are read before Logout, while the session is still open.
                        GetLastOpenApiError()
                    End If

                    If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)
                    'Logout
                    Me.Logout()

                    If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)


                    Try
                        If myLogger IsNot Nothing Then
                            ' Errors while closing the logger are ignored so they cannot replace
                            ' the load's outcome.
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try

                    GC.Collect()
                Catch ex As Exception
                End Try
            End Try
            ' Reached only when an exception was caught in the Try block.
            Return False
        End Function

        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Returns the result copy, not the device being filled during loading.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Returns -1 when no fault is recorded; otherwise the fault code text converted by
                ' CInt.
                If m_Fault Is Nothing Then
                    Return -1
                Else
                    Return CInt(m_Fault.faultcode)
                End If
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault is recorded, otherwise the fault string.
                If m_Fault Is Nothing Then
                    Return ""
                Else
                    Return m_Fault.faultstring
                End If
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
        Public Property Parent() As Windows.Forms.Form Implements IComExecutable.Parent
            Get
                ' The getter returns the application's currently active form, not the stored
                ' m_ParentForm; only the setter affects which form owns the dialogs.
                Return Form.ActiveForm
            End Get
            Set(value As Windows.Forms.Form)
                Me.m_ParentForm = value
            End Set
        End Property

        Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        'Load from Device only device data
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' True when any one of AdminSetting, AuthorityGroup or Address is set to load from the
            ' device.
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.AdminSetting) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.AuthorityGroup) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then Return True
            Return False
        End Function

        'Load from Device only device data
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                          ByVal _Function As EFunction) As Boolean

            ' A section counts as loaded from the device only when it is both enabled and set to
            ' the FromDevice option.
            Dim Config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If Config.DoLoad AndAlso Config.LoadOption = ELoadOption.FromDevice Then
                Return True
            End If
            Return False

        End Function


        'Suspend Progress
        Private Sub progressSuspend()
            ' False pauses the caller's progress; progressResume sends True to continue it.
            RaiseEvent PauseProgress(False)
        End Sub

        'returme progress
        Private Sub progressResume()
            RaiseEvent PauseProgress(True)
        End Sub


        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                ' Empty when no logger exists; otherwise the logger's file name.
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property


        ''' <summary>
        ''' Connects and logs in with the same retry dialogs as LoadDeviceInfo but without the SSL
        ''' check or any data fetch, so True means the admin credentials were accepted;
        ''' m_targetDevice is reset to an empty device first.
        ''' </summary>
        Public Function ConfirmAdmin() As Boolean
            m_targetDevice = New CDevice
            LastError = ESDKLIBERROR.NO_ERROR
            '各装置に接続
            Me.m_DeviceManagementInfo = Me.m_DeviceManagementInfo

            'Login
            Try
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    '通信エラーしport番号で失敗している可能性がある。
                    '再度、portで失敗した場合も
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New FCommunicationSetting
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        Me.m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            frmCommunicationSetting.Dispose()
                            Return False
                        Else
                            progressResume()
                        End If
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        frmCommunicationSetting.Dispose()

                        If Not Me.Connect(m_DeviceManagementInfo) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                For idx As Integer = 0 To 1

                    If Me.Login() Then
                        Exit For
                    Else
                        If idx = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False

                        Else
                            'Admin
                            frmAdminPasswordInputView = New AdminPasswordInputView
                            myDialogResult = DialogResult.None
                            frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                            progressSuspend()

                            Me.m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                            If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                                progressResume()
                                LastError = ESDKLIBERROR.USER_CANCEL
                                frmAdminPasswordInputView.Dispose()
                                Return False
                            End If
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            frmAdminPasswordInputView.Dispose()

                            progressResume()

                        End If
                    End If
                Next
                ' Returns True here, and the Finally block still logs out, so no session stays
                ' open after the check.
                If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)
                Return True
            Catch ex As Exception
                ' An exception with no specific error recorded is reported as UNKNOWN.
                If m_LastError = ESDKLIBERROR.NO_ERROR Then
                    m_LastError = ESDKLIBERROR.UNKNOWN
                End If
            Finally
                Try

                    'Logout
                    Me.Logout()
                    If Me.AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)

                    Try
                        If myLogger IsNot Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End Try
            ' Reached only when an exception was caught before the login succeeded.
            Return False
        End Function

        ''' <summary>
        ''' Each show method runs on the parent form's thread through Invoke, shows its dialog
        ''' modally owned by m_ParentForm and stores the answer in myDialogResult.
        ''' </summary>
        Private Sub showSSLFrmMessage()
            myDialogResult = frmSSLWarning.ShowDialog(m_ParentForm)
        End Sub
        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(Me.m_ParentForm)
        End Sub
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(Me.m_ParentForm)
        End Sub
        Private Sub ShowSSLNone_WarningMessage()
            'SSL設定なし警告機能        ※リリース後に作成
            myDialogResult = frmSSLNone_Warning.ShowDialog(Me.m_ParentForm)
        End Sub

        ''' <summary>
        ''' Parameterless, because the dialog to show and its result pass through instance fields.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()

        ''' <summary>
        ''' Public and matching the NowExcutingStatus handler signature, because LoadDeviceInfo
        ''' finds it with GetMethod and binds it with CreateDelegate.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

        ''' <summary>
        ''' Public entry point that only calls WsdlExtractZip.
        ''' </summary>
        Public Sub ExtractforLacal()
            Me.WsdlExtractZip()
        End Sub

    End Class


End Namespace
