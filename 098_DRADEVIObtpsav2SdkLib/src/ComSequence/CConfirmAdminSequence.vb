' Checks that a device can be reached and logged in to as administrator, as a task run through
' IComExecutable. Execute raises progress, calls ConfirmAdmin and stores its Boolean in
' ExecuteResult before raising TakEnd, so a listener reads ExecuteResult and LastErrorInfo after
' TakEnd. ConfirmAdmin connects, and opens the communication settings dialog on a password
' mismatch. It then tries to log in up to twice, with the administrator password dialog between
' the attempts. In Finally it always logs out, disconnects and closes the logger. Any dialog path
' needs Parent set, because that form is disabled while the dialog is open and re-enabled
' afterwards.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace ComSequence
  Public Class CConfirmAdminSequence
    Inherits CSdkSequence
    Implements IComExecutable
#Region " COM定義 "
    'プログレス制御
    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Backs the Device property only; ConfirmAdmin itself writes m_targetDevice, not this field.
    ''' </summary>
    Private m_ResultDevice As DataObject.CDevice   '実行結果
    Private m_CryptoKey As String
    ''' <summary>
    ''' Set only by Execute from ConfirmAdmin's return value, so it is False until the first run.
    ''' </summary>
    Private m_ExecuteResult As Boolean  '実行結果Boolean
    Private m_Parent As Form            'Formオブジェクト

    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
      MyBase.New(_LogFolder, _DataFolder)
      m_CryptoKey = _CryptoKey
    End Sub

    Public Sub Execute() Implements IComExecutable.Execute

      ' Processes pending window messages before the device communication starts.
      Application.DoEvents()
      RaiseEvent NextProgress(10)

      ' Progress goes 10 here, then 50 and 100 inside ConfirmAdmin.
      m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)

      RaiseEvent TakEnd()

    End Sub


#End Region

    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

      Me.m_targetDevice = New DataObject.CDevice
      Me.LastError = ESDKLIBERROR.NO_ERROR
      ' Error state is reset at the start of each run, so LastError reflects only this call.
      Me.LastSdkError = 1
      Me.m_DeviceManagementInfo = m_DeviceManagementInfo

      Try
        'Connect完了
        RaiseEvent NextProgress(50)

        '通信先機器資料取得
        If Not Connect(Me.m_DeviceManagementInfo) Then
          '--- 2.4 エラー処理 ------------------------------------------------------------
          GetLastOpenApiError()
          ' Only a password mismatch gets the settings dialog and a second connect. Other connect
          ' failures end the check with CONNECT.
          If COapError.PasswordMismatch.Equals(Me.LastOapError_ErrorDetails) Then
            'パスワードミスマッチの場合
            'GUIから通信先機器設定を呼び出し
            Dim fs As New Gui.FCommunicationSetting
            fs.DeviceManagementInfoData = Me.m_DeviceManagementInfo

            ' The dialog is shown modally over Parent. Suspend and resume bracket it on both the
            ' cancel path and the accept path.
            progressSuspend()
            If (fs.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel) Then
              progressResume()
              Me.LastError = ESDKLIBERROR.USER_CANCEL
              Return False
            End If
            progressResume()

            'パスワードを再設定して再度接続する。
            m_DeviceManagementInfo = fs.DeviceManagementInfoData

            ' A second connect failure after the dialog is reported as CONNECT, without asking
            ' again.
            If Not Connect(Me.m_DeviceManagementInfo) Then
              Me.LastError = ESDKLIBERROR.CONNECT
              Return False
            End If

          Else
            Me.LastError = ESDKLIBERROR.CONNECT
            Return False
          End If
        End If

        'Connect完了
        RaiseEvent NextProgress(100)

        ' At most two login attempts. If i = 0 fails, the admin password dialog opens and i = 1
        ' tries again; if i = 1 also fails, the result is LOGIN. For example, a wrong saved
        ' password followed by a correct entry in the dialog succeeds on the second pass.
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
            m_DeviceManagementInfo = fp.DeviceManagementInfo
            progressResume()
          End If
        Next

        ' AFTER_LOGIN_WAIT is passed to Thread.Sleep, so it is in milliseconds; zero skips the
        ' pause.
        If Me.AFTER_LOGIN_WAIT <> 0 Then
          System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
        End If

        ' Returning here still runs Finally, so a successful check logs out and disconnects before
        ' the caller sees True.
        Return True
      Catch ex As Exception
      Finally
        ' An exception in the steps above is caught and dropped, and the function then returns the
        ' Boolean default False with LastError left as it was. Teardown runs on every exit path,
        ' including after a failed connect. Its own exceptions are swallowed, so they cannot
        ' replace the result.
        Try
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
          ' The SDK reference is released after each run. The logger is closed but the reference
          ' is kept.
          Me.m_sdk = Nothing
        Catch ex As Exception
        End Try
      End Try
    End Function

    Public Property Device() As DataObject.CDevice Implements IComExecutable.Device
      Get
        Return Me.m_ResultDevice
      End Get
      Set(ByVal value As DataObject.CDevice)
        Me.m_ResultDevice = value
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

    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
      Get
        Return Me.m_DeviceManagementInfo
      End Get
      Set(ByVal value As CDeviceManagementInfo)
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

#Region "機器情報取得関連API"
    ''' <summary>
    ''' True when any of DEVICE_INFO, ADDRESSBOOK_COPYTO_MFP or ADDRESSBOOK_COPYTO_LOCAL is set to
    ''' load from the device; the checks stop at the first match. For example, DEVICE_INFO with
    ''' DoLoad False and ADDRESSBOOK_COPYTO_MFP loading from the device gives True at the second
    ''' check.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
      If isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.DEVICE_INFO) Then
        Return True
      End If
      If isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESSBOOK_COPYTO_MFP) Then
        Return True
      End If
      If isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESSBOOK_COPYTO_LOCAL) Then
        Return True
      End If
      Return False
    End Function

    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean

      With _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        ' Both conditions are needed: a function with DoLoad False counts as not loading, whatever
        ' its LoadOption. ItemByFunction must return an entry for the function, since the With
        ' block reads its members.
        If .DoLoad AndAlso .LoadOption = Plugin.InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
          Return True
        End If
      End With
      Return False
    End Function
#End Region
#Region "Private Method"
    ''' <summary>
    ''' The progress event goes out before the form is disabled, and on resume the form is enabled
    ''' before the event. PauseProgress gets False on suspend and True on resume.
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

    ''' <summary>
    ''' Empty string when no logger exists. Otherwise it is the logger's FileName, since the
    ''' teardown closes the logger but does not clear the reference.
    ''' </summary>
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
