' Reads the date and time settings from a device through the SDK, as a task run through
' IComExecutable. Execute starts with a fresh CDevice and calls GetDeviceDateTimeInfo. That method
' connects, asks for the administrator password when it is not saved, logs in, checks the
' supported functions and then reads the date and time setting. Its result goes to ExecuteResult
' before TakEnd is raised, and Device exposes m_targetDevice. ConfirmAdmin is a plainer check with
' one connect, one login and no dialogs.
Imports DRADEVIO.bt.psa.v2

Namespace ComSequence
  Public Class CDateTimeGetSequence
    Inherits CSdkSequence
    Implements IComExecutable
#Region " COM定義 "
    'プログレス制御
    Public Event OnProgress(ByVal percentage As Integer)
    Private m_ResultDevice As DataObject.CDevice   '実行結果
    Private m_ExecuteResult As Boolean  '実行結果Boolean
    Private m_Parent As Form            'Formオブジェクト

    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
      MyBase.New(_LogFolder, _DataFolder)
    End Sub

    Public Sub Execute() Implements IComExecutable.Execute
      Application.DoEvents()
      ' Progress is reported as 100 here, then 20 and 90 from inside GetDeviceDateTimeInfo.
      RaiseEvent NextProgress(100)

      ' Execute always starts from a new device object, so a Device set before Execute is
      ' replaced.
      m_targetDevice = New DataObject.CDevice
      m_LastError = ESDKLIBERROR.NO_ERROR

      m_ExecuteResult = GetDeviceDateTimeInfo(m_targetDevice, m_DeviceManagementInfo)
      RaiseEvent TakEnd()
    End Sub
#End Region

    ''' <summary>
    ''' _Device must not be Nothing, because both snapshots are taken from it before any
    ''' communication. Every return after the connect runs the logout and disconnect teardown
    ''' in Finally.
    ''' </summary>
    Public Function GetDeviceDateTimeInfo(ByVal _Device As DataObject.CDevice, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
      Me.m_targetDevice = _Device
      Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy
      Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy
      ' Error state is reset for each call, and LastSdkError starts at 1.
      Me.LastError = ESDKLIBERROR.NO_ERROR
      Me.LastSdkError = 1
      Me.m_DeviceManagementInfo = _DeviceManagementInfo
      'Connect完了
      RaiseEvent NextProgress(20)

      '通信先機器資料取得
      If Not Connect(Me.m_DeviceManagementInfo) Then
        '--- 2.4 エラー処理 ------------------------------------------------------------
        GetLastOpenApiError()
        ' Only a password mismatch opens the communication settings dialog and allows one more
        ' connect; any other connect failure ends with CONNECT. These returns come before the Try,
        ' so no logout or disconnect runs for them.
        If Me.LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
          'パスワードミスマッチの場合

          'GUIから通信先機器設定を呼び出し
          Dim fs As New Gui.FCommunicationSetting
          fs.DeviceManagementInfoData = Me.m_DeviceManagementInfo


          ' The dialog is modal over Parent, which must be set. The form is disabled while the
          ' dialog is open and re-enabled on both cancel and accept.
          progressSuspend()
          If (fs.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel) Then
            progressResume()
            Me.LastError = ESDKLIBERROR.USER_CANCEL
            Return False
          End If

          progressResume()

          'パスワードを再設定して再度接続する。
          m_DeviceManagementInfo = fs.DeviceManagementInfoData

          If Not Connect(Me.m_DeviceManagementInfo) Then
            Me.LastError = ESDKLIBERROR.CONNECT
            Return False
          End If

        Else
          Me.LastError = ESDKLIBERROR.CONNECT
          Return False
        End If
      End If

      Try
      ' When the password is not saved, the user is asked before the first login. The login loop
      ' below can ask once more after a failure.
      If Not Me.m_DeviceManagementInfo.AdminInfo.SavePassword Then
        '管理者パスワード保存設定されていないときは、入力要求を行う。
        Dim fs As New Gui.AdminPasswordInputView
        fs.DeviceManagementInfo = Me.m_DeviceManagementInfo

        '入力要求
        progressSuspend()
        If (fs.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel) Then
          progressResume()
          Me.LastError = ESDKLIBERROR.USER_CANCEL
          Return False
        End If
        Me.m_DeviceManagementInfo = fs.DeviceManagementInfo
        progressResume()
      End If


      ' At most two logins: if the first fails, the password dialog opens, and a second failure
      ' returns LOGIN. For example, a mistyped password corrected in the dialog logs in on i = 1.
      For i As Integer = 0 To 1
        If Login(Me.m_DeviceManagementInfo) Then
          Exit For
        Else
          If i = 1 Then
            Me.LastError = ESDKLIBERROR.LOGIN
            Return False
          End If
          Dim fp As New Gui.AdminPasswordInputView
          fp.DeviceManagementInfo = Me.m_DeviceManagementInfo

          progressSuspend()
          If (fp.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel) Then
            progressResume()
            Me.LastError = ESDKLIBERROR.USER_CANCEL
            Return False
          End If
          Me.m_DeviceManagementInfo = fp.DeviceManagementInfo
          progressResume()
        End If
      Next

      ' AFTER_LOGIN_WAIT is a Thread.Sleep delay in milliseconds. It is applied after login and
      ' again around logout in Finally.
      If Me.AFTER_LOGIN_WAIT <> 0 Then
        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
      End If


      'サポート機能を確認する
      If Not GetSupportFunction() Then
        ' The date and time are read only after the supported functions are known; a failure at
        ' this step is GET_SUPPORTFUNCTION.
        Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
        Return False
      End If



        'Connect完了
        RaiseEvent NextProgress(90)

        If Not GetDateTimeSetting() Then
          Me.LastError = ESDKLIBERROR.GET_DATETIME
          Return False
        Else
          ' The True return still passes through Finally, which logs out and disconnects.
          Return True
        End If

      Catch ex As Exception
        ' An exception from any step inside Try is reported as GET_DATETIME, and the function
        ' returns the Boolean default False.
        Me.LastError = ESDKLIBERROR.GET_DATETIME
      Finally
        Try
          ' Any error set in this call, including USER_CANCEL or LOGIN, makes Finally fetch the
          ' last Open API error detail first, so LastOpenAPIErrorDetail describes the failure.
          If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
            GetLastOpenApiError()
          End If

          If Me.AFTER_LOGIN_WAIT <> 0 Then
            System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
          End If
          Logout()
          If Me.AFTER_LOGIN_WAIT <> 0 Then
            System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
          End If

          DisConnect()


          Try
            If Me.myLogger Is Nothing = False Then
              Me.myLogger.Close()
            End If
          Catch ex As Exception
          End Try
          ' The SDK reference is released and the logger closed after every run through Try. The
          ' logger reference itself stays for LogFileName.
          Me.m_sdk = Nothing
        Catch ex As Exception
        End Try
      End Try
    End Function

    ''' <summary>
    ''' Connects and logs in once each, with no dialog and no retry. Finally logs out and
    ''' disconnects even when the connect failed. An exception is swallowed, and the function
    ''' returns False with LastError still NO_ERROR.
    ''' </summary>
    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

      Me.m_targetDevice = New DataObject.CDevice
      Me.LastError = ESDKLIBERROR.NO_ERROR
      Me.LastSdkError = 1
      Me.m_DeviceManagementInfo = m_DeviceManagementInfo

      Try

        '通信先機器資料取得
        If Not Connect(Me.m_DeviceManagementInfo) Then
          Me.LastError = ESDKLIBERROR.CONNECT
          Return False
        End If
        If Not Login(Me.m_DeviceManagementInfo) Then
          Me.LastError = ESDKLIBERROR.LOGIN
          Return False
        End If

        Return True
      Catch ex As Exception
      Finally
        Try
          Logout()
          If Me.AFTER_LOGIN_WAIT <> 0 Then
            System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
          End If
          DisConnect()
        Catch ex As Exception

        End Try
      End Try

    End Function

    ''' <summary>
    ''' Unlike CConfirmAdminSequence, Device here reads and writes m_targetDevice, the object the
    ''' run works on.
    ''' </summary>
    Public Property Device() As DataObject.CDevice Implements IComExecutable.Device
      Get
        Return Me.m_targetDevice
      End Get
      Set(ByVal value As DataObject.CDevice)
        Me.m_targetDevice = value
      End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
      Get
        Return Me.m_ExecuteResult
      End Get
    End Property

    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
      Get
        Return Me.m_LastError
      End Get
      Set(ByVal Value As ESDKLIBERROR)
        Me.m_LastError = Value
      End Set
    End Property

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
      Get
        Return Me.m_Parent
      End Get
      Set(ByVal Value As System.Windows.Forms.Form)
        Me.m_Parent = Value
      End Set
    End Property
    Public Event PauseProgress(ByVal isPause As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
      Get
        Return Me.m_DeviceManagementInfo
      End Get
      Set(ByVal value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
        Me.m_DeviceManagementInfo = value
      End Set
    End Property

    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
      Get
        Return Me.m_LastSdkError
      End Get
      Set(ByVal value As Integer)
        Me.m_LastSdkError = value
      End Set
    End Property

    Public Property LastOpenAPIErrorDetail() As String
      Get
        Return Me.LastOapError_ErrorDetails
      End Get
      Set(ByVal value As String)
        Me.LastOapError_ErrorDetails = value
      End Set
    End Property

    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

#Region "Private Method"
    ''' <summary>
    ''' PauseProgress gets False on suspend and True on resume. The event goes out before the form
    ''' is disabled and after it is re-enabled.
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

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
      Get
        If Me.myLogger Is Nothing Then
          Return ""
        End If
        Return Me.myLogger.FileName
      End Get
    End Property
  End Class
End Namespace
