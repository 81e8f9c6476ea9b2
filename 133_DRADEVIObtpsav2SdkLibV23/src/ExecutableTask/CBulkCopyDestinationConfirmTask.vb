' Runs a bulk-copy confirm pass for one destination device. It loads the locally stored device
' data, connects and logs in to the device, and reads the admin settings. It then reads
' authentication, address book and box data as the load configuration asks, and writes the merged
' result back to the local file. Execute drives the run and calls LoadDeviceInfo, which owns the
' connection and tries to log out and disconnect in its Finally block on every path. Failures pass
' through LastError: Execute maps it to a FaultStatus on DeviceManagementInfo, and LoadDeviceInfo
' maps it to ErrorCode.
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence

Namespace ExecutableTask
Public Class CBulkCopyDestinationConfirmTask
  Inherits CSdkSequence
  Implements IExecutableTask

  ''' コンストラクタ
  Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
    ' The base constructor may already have opened a logger. It is closed and replaced so that
    ' logging goes to the file named by logFileName inside the log folder.
    MyBase.New(_LogFolder, _DataFolder)
    m_CryptoKey = _CryptoKey
    If Not myLogger Is Nothing Then
      myLogger.Close()
      myLogger = Nothing
    End If
    m_LogFileName = logFileName

    myLogger = New CFileLogger(m_LogFolder, m_LogFileName)
  End Sub

#Region "IExecutableTask"

#Region "Definition"
#Region "Event Format"
  Public Event OnProgress As OnProgressEventHandler
#End Region

#End Region

#Region "Implements"
  ''' <summary>
  ''' 実処理
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub Execute() Implements IExecutableTask.Execute
    ' DeviceManagementInfo must be set before Execute, because the load, connect and write steps
    ' all read it. Parent must also be set when a password prompt can appear.
    m_ErrorCode = IExecutableTask.EErrorCode.NO_ERROR
    Try
      ' Lets the UI thread handle pending messages before the blocking work starts. Progress then
      ' moves through 10, 30, 60, 80, 95 and 98.
      System.Windows.Forms.Application.DoEvents()
      RaiseEvent NextProgress(10)
      '共通データの読込(固定ファイルと暗号化ファイル)
      m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
      ' If there is no local file data, the run starts from an empty device, so the copy and merge
      ' below still have an object to work on.
      If m_targetDevice Is Nothing Then
        m_targetDevice = New CDevice
      End If

      ' The result starts as a copy of the local data, so sections not reloaded below keep their
      ' local values.
      m_ResultDevice = m_targetDevice.Copy

      '結果0(成功)
      Me.m_LastError = ESDKLIBERROR.NO_ERROR
      '通信
      m_ExecuteResult = Me.LoadDeviceInfo()
      If m_ExecuteResult = True Then
        ' Admin settings are copied on every success because LoadDeviceInfo always reads them.
        ' Authentication and address data are copied only when their load config is DoLoad with
        ' USE_MASTER_INFO, matching what LoadDeviceInfo fetched.
        m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
        If isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.Authentication) = True Then
          m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
        End If

        If isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.Address) = True Then
          m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
        End If
        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

        ' The file is written only on success, so a failed run leaves the local data unchanged.
        CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
      Else

        ' Codes with no case of their own, such as USER_CANCEL or GETAUTH, fall to
        ' UNDEFINED_ERROR.
        Select Case Me.m_LastError
          Case ESDKLIBERROR.CONFLICT_AUTHDATA
            Me.m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.CONFLICT_AUTHDATA
          Case ESDKLIBERROR.DEVICE_LOCK
            Me.m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.DEVICE_LOCK
          Case ESDKLIBERROR.CONNECT
            Me.m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.DEVICE_COMUNICATION_ERROR
          Case ESDKLIBERROR.LOGIN
            Me.m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.DEVICE_AUTHENTICATION_ERROR
          Case Else
            Me.m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.UNDEFINED_ERROR
        End Select
      End If

    Catch ex As Exception
      m_ExecuteResult = False
      m_ErrorCode = IExecutableTask.EErrorCode.UNDEFINED
      ' The exception may come from a missing DeviceManagementInfo, so the guard avoids a second
      ' failure here.
      If Not m_DeviceManagementInfo Is Nothing Then
        Me.m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.UNDEFINED_ERROR
      End If
    Finally
      ' The inner Try keeps a throwing PauseProgress handler or sleep from stopping TaskEnd.
      Try
        RaiseEvent PauseProgress(False)
        Thread.Sleep(500)
      Catch ex As Exception

      End Try
      ' Raised on every path, including after a caught exception.
      RaiseEvent TaskEnd()
    End Try
  End Sub

  Public Function LoadDeviceInfo() As Boolean
    ' Errors are reset first so the Finally mapping reflects only this call.
    Me.LastError = ESDKLIBERROR.NO_ERROR
    Me.LastSdkError = 1

    If m_targetDevice Is Nothing Then
      m_targetDevice = New CDevice
    End If

    RaiseEvent NextProgress(30)
    Try
      '接続
      If Me.Connect(m_DeviceManagementInfo) = False Then
        ' Fetches the device's error details so the password-mismatch case can be told apart.
        GetLastOpenApiError()
        ' Only a password mismatch opens the dialog. Any other connect failure ends with
        ' CONNECT.
        If Me.LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
          ' パスワード不一致だった場合は入力させる
          Dim objFrom As New FCommunicationSetting
          objFrom.DeviceManagementInfoData = m_DeviceManagementInfo
          progressSuspend()
          ' The progress window is paused and the parent disabled while the modal dialog is open,
          ' and both are restored on either outcome. A cancel ends with USER_CANCEL.
          If objFrom.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.Cancel Then
            progressResume()
            Me.LastError = ESDKLIBERROR.USER_CANCEL
            Return False
          End If
          progressResume()
          ' The edited settings replace the current ones and are used for the single retry. A
          ' second failure is reported as CONNECT with no further prompt.
          m_DeviceManagementInfo = objFrom.DeviceManagementInfoData
          If Me.Connect(m_DeviceManagementInfo) = False Then
            ' 再接続しても失敗
            Me.LastError = ESDKLIBERROR.CONNECT
            Return False
          End If
        Else
          Me.LastError = ESDKLIBERROR.CONNECT
          Return False
        End If
      End If

      ' The device certificate is fetched only when SSL is on. Its result does not stop the run.
      If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
        Dim retSSL As Boolean = GetDevSSLCertificate()
      End If
      If Me.Login(m_DeviceManagementInfo) = False Then
        '失敗
        Me.LastError = ESDKLIBERROR.LOGIN
        Return False
      End If
      ' An optional pause after login. It is skipped when AFTER_LOGIN_WAIT is zero, and the same
      ' wait separates logout and disconnect below.
      If AFTER_LOGIN_WAIT <> 0 Then
        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
      End If

      GetWsdlInf()
      'Common
      '管理情報

      If Me.GetAdminDataCommon() = False Then
        Return False
      End If

      RaiseEvent NextProgress(60)

      Dim _AuthConfig As CLoadConfig
      'ログイン情報
      _AuthConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
      ' Authentication is read from the device only for DoLoad with USE_MASTER_INFO. Any simple
      ' authentication mode other than None then counts as a conflict, and both LastError and
      ' FaultStatus are set to CONFLICT_AUTHDATA.
      If _AuthConfig.DoLoad = True Then
        If _AuthConfig.LoadOption = ELoadOption.USE_MASTER_INFO Then
          If Me.GetAuthData = False Then
            Me.LastError = ESDKLIBERROR.GETAUTH
            Return False
          Else
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None Then
              Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
              Me.m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.CONFLICT_AUTHDATA
              Return False
            End If
          End If
        End If
      End If

      RaiseEvent NextProgress(80)

      ' アドレス帳の情報取得
      Dim _AddessConfig As CLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
      If _AddessConfig.DoLoad = True AndAlso _AddessConfig.LoadOption = ELoadOption.USE_MASTER_INFO Then
        If Me.GetAddressData() = False Then
          Return False
        End If
      End If


      RaiseEvent NextProgress(95)


      ' Unlike the checks above, this uses IsLoadFunction and ignores the load option. The box
      ' count passed in is the user box maximum already held in m_targetDevice.
      If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) = True OrElse m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) = True Then
        ' ボックス取得
        If Me.GetBoxData(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox) = False Then
          Return False
        End If
      End If

      Return True
    Catch ex As Exception
      m_ErrorCode = IExecutableTask.EErrorCode.UNDEFINED
    Finally
      Try
        RaiseEvent NextProgress(98)
        ' Maps the SDK error to the task ErrorCode. For example, LOGIN becomes LOGIN, while
        ' USER_CANCEL becomes UNDEFINED.
        If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
          GetLastOpenApiError()
          Select Case Me.LastError
            Case ESDKLIBERROR.CONNECT
              m_ErrorCode = IExecutableTask.EErrorCode.CONNECT
            Case ESDKLIBERROR.LOGIN
              m_ErrorCode = IExecutableTask.EErrorCode.LOGIN
            Case ESDKLIBERROR.CONFLICT_AUTHDATA
              m_ErrorCode = IExecutableTask.EErrorCode.CONFLICT_AUTHDATA
            Case Else
              m_ErrorCode = IExecutableTask.EErrorCode.UNDEFINED
          End Select
        End If
        If AFTER_LOGIN_WAIT <> 0 Then
          System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If
        ' Logout and DisConnect run after every return above, including a failed connect. The
        ' logger is then closed, so later writes by Execute are not logged.
        Logout()

        If AFTER_LOGIN_WAIT <> 0 Then
          System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If
        DisConnect()
        Try
          If Not myLogger Is Nothing Then
            myLogger.Close()
          End If
        Catch ex As Exception
        End Try
        m_sdk = Nothing
      Catch ex As Exception
      End Try
    End Try
  End Function

  ''' <summary>
  ''' 実行結果の設定デバイスを取得します。
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IExecutableTask.Device
    Get
      ' The result is converted to the older device type. Its DeviceDataB02 is then replaced with
      ' a separate conversion of the result's own DeviceDataB02.
      Device = CConvertDevice.DeviceToV20(m_ResultDevice)
      Device.DeviceDataB02 = CConvertDevice.DataDataToV23(m_ResultDevice.DeviceDataB02)
    End Get
    Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)

    End Set
  End Property

  ''' <summary>
  ''' 実行結果を取得します。
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
    Get
      Return m_ExecuteResult
    End Get
  End Property


  ''' <summary>
  ''' プログレス画面
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
    Get
      Return m_Parent
    End Get
    Set(ByVal Value As System.Windows.Forms.Form)
      m_Parent = Value
    End Set
  End Property

  ''' <summary>
  ''' プログレス画面の終了
  ''' </summary>
  ''' <remarks></remarks>
  Public Event PauseProgress(ByVal sw As Boolean) Implements IExecutableTask.PauseProgress

  Public Event TaskEnd() Implements IExecutableTask.TaskEnd
  Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
    Get
      Return m_DeviceManagementInfo
    End Get
    Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
      m_DeviceManagementInfo = Value
    End Set
  End Property
  ''' <summary>
  ''' Progressに渡す値の設定
  ''' </summary>
  ''' <remarks></remarks>
  Public Event NextProgress As IExecutableTask.NextProgressEventHandler Implements IExecutableTask.NextProgress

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
  ''' エラー情報
  ''' </summary>
  ''' <remarks></remarks>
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
  ''' デバイスデータリスト
  ''' </summary>
  ''' <remarks></remarks>
  Private m_DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice
  Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
    Get
      ' ReDim with upper bound 1 gives two slots. The array is rebuilt on every read, so a value
      ' assigned through the setter lasts only until the next read.
      ReDim m_DeviceDataList(1)
      m_DeviceDataList(0) = m_ResultDevice
      m_DeviceDataList(1) = CConvertDevice.DeviceToV20(m_ResultDevice)
      Return m_DeviceDataList
    End Get
    Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
      m_DeviceDataList = Value
    End Set
  End Property

  Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements IExecutableTask.GetDevice
    Dim Device As DRADEVIO.bt.psa.v2.DataObject.IDevice
    ' Searches the array as last built or assigned through DeviceDataList and returns the first
    ' entry whose Key equals key, or Nothing when none matches.
    For Each Device In m_DeviceDataList
      If Device.Key.Equals(key) = True Then
        Return Device
      End If
    Next
    Return Nothing
  End Function


#End Region

#End Region

#Region "Define"
  Private m_ResultDevice As CDevice

  Private m_CryptoKey As String

  Private m_ExecuteResult As Boolean

  Private m_Parent As System.Windows.Forms.Form

#End Region

#Region "Method"
  ''' <summary>
  ''' True when any of network setting, authentication or address is set to load from master info.
  ''' </summary>
  Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
    If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.NetWorkSetting) = True Then
      Return True
    End If
    If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) = True Then
      Return True
    End If
    If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) = True Then
      Return True
    End If
    Return False
  End Function
  Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
    Dim _ItemConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
    ' Both conditions must hold. For example, DoLoad True with any other load option gives False.
    If _ItemConfig.DoLoad = True AndAlso _ItemConfig.LoadOption = ELoadOption.USE_MASTER_INFO Then
      Return True
    Else
      Return False
    End If
  End Function

#End Region


#Region "Support Progress"
  ''' <summary>
  ''' Pauses the progress window before disabling the parent. progressResume undoes both in reverse
  ''' order. Both helpers read m_Parent, so Parent must be set.
  ''' </summary>
  Private Sub progressSuspend()
    RaiseEvent PauseProgress(False)
    m_Parent.Enabled = False
  End Sub

  Private Sub progressResume()
    m_Parent.Enabled = True
    RaiseEvent PauseProgress(True)
  End Sub

#End Region

  Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)

End Class
End Namespace
