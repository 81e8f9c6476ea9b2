' Loads the settings of a bulk-copy source device. The data comes either from a local cache file
' read with a crypto key, or from the device itself over a network session, and the result is then
' offered in several data-model versions. Execute drives a run: it reads the cache and checks
' which functions (account track, authentication, address) are set to load from the device. It
' calls LoadDeviceInfo to connect, confirm the channel, log in and fetch, then merges the fetched
' sections into m_ResultDevice and writes them back to the cache. m_targetDevice holds the raw
' fetched data, while Device and DeviceDataList read m_ResultDevice. DeviceManagementInfo and
' Parent must be set before Execute, since dialogs use Parent as owner and disable it.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.SdkLibV322.ComSequence
Imports DRADEVIO.bt.psa.v4.DataConvertV322
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace SdkLibV322.ExecutableTask
    ''' <summary>
    ''' 一括コピー元機器情報ロードタスククラス
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements v2.Plugin.InterfaceDefine.IExecutableTask
        ''' <summary>
        ''' 進捗通知イベントハンドラー
        ''' </summary>
        ''' <param name="percentage">進捗</param>
        Public Event OnProgress(percentage As Integer)

        ''' <summary>
        ''' What callers receive. It starts as a copy of the cached or empty device, and only
        ''' sections loaded from the device are copied over from m_targetDevice, so unloaded
        ''' sections keep their cached values.
        ''' </summary>
        Private m_ResultDevice As DataObjectV322.CDevice
        ''' <summary>
        ''' The same key is passed to both the cache read and the cache write, so a file written
        ''' here can be read back by a later run.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set only inside Execute and exposed through ExecuteResult; it stays False until Execute
        ''' reaches a result.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every dialog this task opens; progressSuspend disables it while a dialog is up,
        ''' so it must not be Nothing when a dialog can appear.
        ''' </summary>
        Private m_Parent As Windows.Forms.Form
        Private m_LogFileName As String
        ''' <summary>
        ''' Written by the catch blocks of Execute and LoadDeviceInfo and by the LastError mapping
        ''' in LoadDeviceInfo's Finally.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
        ''' <summary>
        ''' Lazily built by DeviceDataList; once built it is returned as is, so it reflects
        ''' m_ResultDevice only as it was at first read.
        ''' </summary>
        Private m_DeviceDataList As v2.DataObject.IDevice()

        ''' <summary>
        ''' タスクコンストラクタ
        ''' </summary>
        Public Sub New(_LogFolder As String, logFileName As String, _DataFolder As String, _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey

            ' Any logger already held in myLogger is closed and dropped, so that this task writes
            ' to its own file named logFileName in the log folder.
            If myLogger IsNot Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If

            m_LogFileName = logFileName
            myLogger = New CFileLogger(m_LogFolder, m_LogFileName)

        End Sub

        ''' <summary>
        ''' タスク実行
        ''' </summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            Try
                ' Lets pending window messages, such as the progress display, be handled before
                ' the blocking work starts.
                Windows.Forms.Application.DoEvents()

                RaiseEvent NextProgress(10)

                ' Returns the cached device for this management entry, or Nothing when there is
                ' none.
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                If m_targetDevice IsNot Nothing Then
                    ' The system object id from the management info replaces whatever the cache
                    ' stored.
                    m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
                End If

                ' Under local-file management no device access happens; success means only that a
                ' cache entry was found.
                If m_DeviceManagementInfo.IsLocalFileManagement Then
                    If m_targetDevice Is Nothing Then
                        m_ExecuteResult = False
                    Else
                        m_ExecuteResult = True
                    End If
                    m_ResultDevice = m_targetDevice.Copy()
                Else
                    ' An empty device stands in for a missing cache, so the result still has every
                    ' section to merge into.
                    If m_targetDevice Is Nothing Then
                        m_targetDevice = New DataObjectV322.CDevice
                    End If
                    m_ResultDevice = m_targetDevice.Copy()
                    m_LastError = ESDKLIBERROR.NO_ERROR

                    ' True when any of the three functions is set to load from the device;
                    ' otherwise the cached or empty copy is accepted as a successful result.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then
                        m_ExecuteResult = LoadDeviceInfo()
                        If m_ExecuteResult Then
                            ' The admin setting is always taken from the device on success.
                            ' Authentication and address are taken only when configured, and the
                            ' scan setting is replaced together with the address.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                            If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Authentication) Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                            End If
                            If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Address) Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                            End If
                            ' DeviceData receives the whole fetched block, not the merged
                            ' DeviceDataB02, so the two can differ for sections kept from the
                            ' cache.
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                            ' Saves the merged result to the cache, so a later run under
                            ' local-file management reads these values.
                            CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If
                    Else
                        m_ExecuteResult = True
                    End If
                End If

                ' This check runs whatever the data source was, cache included. TrackAccount is treated
                ' as a conflict here, while LoadDeviceInfo rejects only None.
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication).DoLoad Then
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount OrElse m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                        m_ExecuteResult = False
                        ' The reason is recorded on the management info for the caller;
                        ' m_ErrorCode is not changed by this check.
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthenticationDataConflict
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthenticationServer
                    End If
                End If

                Return
            Catch ex As Exception
                ' Any exception marks the run as failed with ExecutionError; FaultStatus is left
                ' as it was.
                m_ExecuteResult = False
                m_ErrorCode = IExecutableTask.EErrorCode.ExecutionError
                Return
            Finally
                ' Raised on every exit path, after the result fields are final, so listeners can
                ' read ExecuteResult and ErrorCode.
                RaiseEvent TaskEnd()
            End Try
        End Sub


        ''' <summary>
        ''' 機器情報のロード
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean

            ' Cleared first, so the mapping in Finally reflects only this call.
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 0

            ' Gives the fetch methods a target even when this is called without Execute.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New DataObjectV322.CDevice
            End If

            RaiseEvent NextProgress(20)

            Try

                ' A password mismatch allows one reconnect after the user edits the communication
                ' settings; any other connect failure ends with CONNECT.
                If Not Connect(m_DeviceManagementInfo) Then
                    GetLastOpenApiError()

                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                        Dim dPass As New Gui.FCommunicationSetting
                        dPass.DeviceManagementInfoData = m_DeviceManagementInfo
                        ' Each modal dialog is bracketed by progressSuspend and progressResume on
                        ' both its cancel and accept paths.
                        Call progressSuspend()
                        If dPass.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            Call progressResume()
                            dPass.Dispose()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            ' Exit Function yields the Boolean default, False, the same as the
                            ' Return False paths.
                            Exit Function
                        Else
                            Call progressResume()
                            ' The edited settings replace the management info for the reconnect
                            ' and for the rest of the load.
                            m_DeviceManagementInfo = dPass.DeviceManagementInfoData
                            dPass.Dispose()
                            If Not Connect(m_DeviceManagementInfo) Then
                                LastError = ESDKLIBERROR.CONNECT
                                Exit Function
                            End If
                        End If
                    Else
                        LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' With SSL on, the user must answer Yes to the certificate warning; that sets
                ' ConfirmedSsl, and any other answer cancels.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    Dim slw As New Gui.FSSLWarning()
                    Call progressSuspend()
                    slw.DeviceName = m_DeviceManagementInfo.RegisterName
                    slw.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    slw.ModelName = m_DeviceManagementInfo.ModelName
                    slw.GroupName = m_DeviceManagementInfo.GroupName
                    slw.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    slw.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    slw.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()
                    If slw.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Yes Then
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        '処理中断
                        slw.Dispose()
                        Call progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Function
                    End If
                    slw.Dispose()
                    slw = Nothing
                    Call progressResume()
                ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    '通信区間保護が無効の場合、メッセージ表示
                    Call progressSuspend()
                    ' Without SSL, the user must acknowledge the unprotected-channel notice with
                    ' OK, or the load is cancelled.
                    Dim sln As New Gui.FSSLNone()
                    sln.RegisterName = m_DeviceManagementInfo.RegisterName
                    sln.IpAddress = m_DeviceManagementInfo.HostAddress
                    sln.GroupName = m_DeviceManagementInfo.GroupName
                    sln.ModelName = m_DeviceManagementInfo.ModelName
                    If Not sln.ShowDialog(m_Parent) = Windows.Forms.DialogResult.OK Then
                        '処理中断
                        sln.Dispose()
                        Call progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Function
                    End If
                    sln.Dispose()
                    Call progressResume()
                End If

                ' Login is tried at most twice with one password dialog between. For example,
                ' count 0 fails, the dialog returns OK, count becomes 1, the loop test 1 <= 1
                ' repeats, and a second failure exits with LOGIN.
                Dim loginCount As Integer = 0
                Dim _fsInput As Gui.AdminPasswordInputView
                Do
                    If Login() Then
                        Exit Do
                    End If
                    If loginCount = 1 Then
                        LastError = ESDKLIBERROR.LOGIN
                        Exit Function
                    End If
                    _fsInput = New Gui.AdminPasswordInputView()
                    _fsInput.DeviceManagementInfo = m_DeviceManagementInfo
                    Call progressSuspend()
                    If _fsInput.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                        _fsInput.Dispose()
                        Call progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Function
                    End If
                    m_DeviceManagementInfo = _fsInput.DeviceManagementInfo
                    _fsInput.Dispose()
                    Call progressResume()
                    loginCount = loginCount + 1
                Loop While loginCount <= 1

                ' Thread.Sleep takes milliseconds; a nonzero AFTER_LOGIN_WAIT pauses after login
                ' before any request.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                GetWsdlInf()

                RaiseEvent NextProgress(30)
                ' The scan setting is fetched whatever the load config says; Execute copies it
                ' into the result only when the address is loaded from the device.
                If Not GetDevicePermanentSetting_Scan() Then
                    LastError = ESDKLIBERROR.GETSCANSETTING
                    Exit Function
                End If

                ' Returns without setting LastError here, so Finally maps an error code only if
                ' that call left LastError set.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                RaiseEvent NextProgress(50)

                ' Authentication is fetched only when it is both enabled and set to load from the
                ' device, not from the cache.
                Dim loadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
                If loadConfig.DoLoad AndAlso loadConfig.LoadOption = ELoadOption.LoadFromDevice Then
                    If Not GetAuthData() Then
                        Return False
                    End If
                    ' A device with no login authentication cannot supply authentication data, so
                    ' the load stops as a conflict.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                        'ログイン認証→ログインなし認証→中断
                        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                        Exit Function
                    End If

                    ' Server authentication records CONFLICT_AUTHSERVER but does not stop. Loading
                    ' continues, so the function can return True while Finally sets ErrorCode to
                    ' AuthenticationServer.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER
                    End If
                End If

                RaiseEvent NextProgress(80)

                '2013/05/10 メモリ上のアドレス帳読込
                Dim loadAddressConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
                ' The address book is fetched under the same rule: enabled and set to load from
                ' the device.
                If loadAddressConfig.DoLoad AndAlso loadAddressConfig.LoadOption = ELoadOption.LoadFromDevice Then
                    If Not GetAddressData() Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                '2014/03/12 機器からロードの場合、ボックスデータを取得する
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) OrElse m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                    If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                        Return False
                    End If
                End If

                Return True

            Catch ex As Exception
                m_ErrorCode = IExecutableTask.EErrorCode.ExecutionError
            Finally
                Try

                    ' Runs after every path, including a successful Return True, so progress
                    ' always ends at 100.
                    RaiseEvent NextProgress(100)

                    ' Maps the SDK error to the task error code: CONFLICT_AUTHDATA,
                    ' CONFLICT_AUTHSERVER, USER_CANCEL, CONNECT and LOGIN have their own codes,
                    ' and anything else becomes ExecutionError.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.AuthenticationDataConflict
                            Case ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = IExecutableTask.EErrorCode.AuthenticationServer
                            Case ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.UserCancel
                            Case ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.Connection
                            Case ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.Login
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.ExecutionError
                        End Select
                    End If
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' Logout is attempted on every path, even when login never happened, with the
                    ' configured wait before and after.
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try

                        ' The logger is closed once the load ends. Errors here and in the outer
                        ' cleanup are swallowed so they cannot replace the result or error code.
                        If myLogger IsNot Nothing Then
                            myLogger.Close()
                        End If

                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' 機器情報を返却する
        ''' </summary>
        Public Property Device() As v2.DataObject.CDevice Implements IExecutableTask.Device
            Get

                ' Converts the result to the older model, then converts the data block separately
                ' and assigns it over the converted device's block.
                Dim dev As v2.DataObject.CDevice = DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DeviceToV20(m_ResultDevice)

                dev.DeviceDataB02 = DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02)

                ' The setter ignores its value, so the result can only come from a run.
                Return dev
            End Get
            Set(ByVal Value As v2.DataObject.CDevice)

            End Set
        End Property

        ''' <summary>
        ''' 実行結果
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                ' True only when Execute finished with a usable result and no conflict check
                ' failed.
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 親フォームを設定する
        ''' </summary>
        Public Property Parent() As Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' 一時停止通知イベントハンドラ
        ''' </summary>
        Public Event PauseProgress(ByVal pause As Boolean) Implements IExecutableTask.PauseProgress

        ''' <summary>
        ''' 終了通知イベントハンドラ
        ''' </summary>
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' 機器管理情報
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                ' The same object is used and replaced during the load, for example after a
                ' password dialog, so reading it after Execute gives the edited settings.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 進捗通知イベントハンドラー
        ''' </summary>
        ''' <param name="percentage">進捗</param>
        Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress

        ''' <summary>
        ''' True when any of AccountTrack, Authentication or Address is configured to load from the
        ''' device; checked in that order.
        ''' </summary>
        Private Function isLoadFromDevice(_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If isLoadFromDevice(_DeviceManagementInfo, EFunction.AccountTrack) Then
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
        ''' A function counts as load-from-device only when it is enabled and its option is
        ''' LoadFromDevice.
        ''' </summary>
        Private Function isLoadFromDevice(_DeviceManagementInfo As CDeviceManagementInfo, _Function As EFunction) As Boolean
            Dim conf = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If conf.DoLoad AndAlso conf.LoadOption = ELoadOption.LoadFromDevice Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' PauseProgress is raised with False before the parent is disabled, and progressResume
        ''' re-enables the parent before raising it with True.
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
        ''' ログファイル名称
        ''' </summary>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' 各バージョンの機器情報
        ''' </summary>
        Public Property DeviceDataList() As v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                ' ReDim with upper bound 6 gives seven entries. Index 0 is the current model, then
                ' 1 to 6 are V40, V32, V31, V30, V23 and V20.
                If m_DeviceDataList Is Nothing Then
                    ReDim m_DeviceDataList(6)
                    m_DeviceDataList(0) = m_ResultDevice.Copy()

                    ' The abbreviation collection is converted on its own and assigned after the
                    ' data block, for V40, V32, V31 and V30.
                    Dim newDev As New DataObjectV40.CDevice
                    newDev = DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DeviceToV40(m_ResultDevice).Copy()
                    newDev.DeviceDataB02 = DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DataDataToV40(m_ResultDevice.DeviceDataB02).Copy()
                    newDev.DeviceDataB02.Address.AbbrCollection = DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    Me.m_DeviceDataList(1) = newDev

                    Dim newDev2 As New v3.DataObjectV32.CDevice
                    newDev2 = DataConvertV322.UnityToUnity.V322toV32.CConvertDevice.DeviceToV32(m_ResultDevice).Copy()
                    newDev2.DeviceDataB02 = DataConvertV322.UnityToUnity.V322toV32.CConvertDevice.DataDataToV32(m_ResultDevice.DeviceDataB02).Copy()
                    newDev2.DeviceDataB02.Address.AbbrCollection = DataConvertV322.UnityToUnity.V322toV32.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(2) = newDev2

                    Dim newDev3 As New v3.DataObjectV31.CDevice
                    newDev3 = DataConvertV322.UnityToUnity.V322toV31.CConvertDevice.DeviceToV31(m_ResultDevice).Copy()
                    newDev3.DeviceDataB02 = DataConvertV322.UnityToUnity.V322toV31.CConvertDevice.DataDataToV31(m_ResultDevice.DeviceDataB02).Copy()
                    newDev3.DeviceDataB02.Address.AbbrCollection = DataConvertV322.UnityToUnity.V322toV31.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(3) = newDev3

                    Dim newdev31 As New v3.DataObjectV30.CDevice
                    ' From here each older version is converted from the entry just built, not
                    ' from m_ResultDevice: V30 from V31, V23 from V30, V20 from V23.
                    newdev31 = DataConvertV322.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(newDev3).Copy()
                    newdev31.DeviceDataB02 = DataConvertV322.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(newDev3.DeviceDataB02).Copy()
                    newdev31.DeviceDataB02.Address.AbbrCollection = DataConvertV322.UnityToUnity.V31toV30.Address.CAbbr.Convert(newDev3.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(4) = newdev31

                    Dim newDev4 As New v2.DataObjectV23.CDevice
                    ' V23 and V20 get no separate abbreviation conversion.
                    newDev4 = DataConvertV322.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(newdev31).Copy()
                    newDev4.DeviceDataB02 = DataConvertV322.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(newdev31.DeviceDataB02).Copy()
                    m_DeviceDataList(5) = newDev4

                    Dim newDev5 As New v2.DataObject.CDevice
                    newDev5 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(newDev4).Copy()
                    newDev5.DeviceDataB02 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(newDev4.DeviceDataB02).Copy()
                    m_DeviceDataList(6) = newDev5
                End If

                Return m_DeviceDataList

            End Get
            Set(ByVal Value As v2.DataObject.IDevice())
                ' Setting Nothing makes the next read rebuild the list from the current
                ' m_ResultDevice.
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイスを取得する
        ''' </summary>
        ''' <param name="key">キー（version)</param>
        Public Function GetDevice(key As String) As v2.DataObject.IDevice Implements IExecutableTask.GetDevice
            ' Reads m_DeviceDataList directly, so entries are found only after DeviceDataList has
            ' been read or set; before that Nothing is returned. The key match is exact, and
            ' Nothing is returned when no key matches.
            If m_DeviceDataList Is Nothing Then
                Return Nothing
            End If
            ' Entries are searched in list order, so the first one with a matching key is
            ' returned.
            For Each item In m_DeviceDataList
                If item.Key.Equals(key) Then
                    Return item
                End If
            Next
            Return Nothing
        End Function

    End Class
End Namespace
