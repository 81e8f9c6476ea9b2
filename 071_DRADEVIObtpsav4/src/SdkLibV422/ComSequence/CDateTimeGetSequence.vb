' Carries a device date/time read step through the IComExecutable contract. Execute processes
' pending UI messages and reports 100 percent through NextProgress. It then makes sure the
' inherited m_targetDevice holds an object and raises TakEnd. Device reads and writes that
' inherited field. The error properties share the inherited m_Fault and m_LastError, and the
' private helpers pause or resume the caller's form.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Windows.Forms

Namespace SdkLibV422.ComSequence

  Public Class CDateTimeGetSequence
    Inherits CSdkSequence
    Implements IComExecutable

    'プログレスイベント
    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' 操作対象機器
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ResultDevice As CDevice


    ''' <summary>
    ''' 実行の成否
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ExecuteResult As Boolean

    ''' <summary>
    ''' 呼び出し元フォーム（処理中の無効化に利用）
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Parent As Form

    ''' <summary>
    ''' Only forwards the log and data folders to CSdkSequence; the device and management info are
    ''' left for the caller to assign through properties.
    ''' </summary>
    Public Sub New( _
        ByVal _LogFolder As String, _
        ByVal _DataFolder As String _
        )
      MyBase.New(_LogFolder, _DataFolder)

    End Sub

    ''' <summary>
    ''' 処理を開始
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute
      ' Lets queued window messages on the calling thread be handled before progress is reported.
      Application.DoEvents()

      ' Reports 100 percent at once, in contrast to the 10 percent the admin-confirmation sequence
      ' reports first.
      RaiseEvent NextProgress(100)

      ' Creates a new device only when none was assigned through Device before Execute, so an
      ' assigned device is kept.
      If m_targetDevice Is Nothing Then
        m_targetDevice = New CDevice
      End If

      ' Raised unconditionally after the device check, so TakEnd handlers reading Device get an
      ' object, not Nothing.
      RaiseEvent TakEnd()
    End Sub

#Region "IComExecutable メンバ"

    Public Function GetDeviceDateTimeInfo(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

    End Function

    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

    End Function

    Public Property Device() As CDevice Implements IComExecutable.Device
      Get
        ' Maps onto the inherited m_targetDevice, the field Execute fills when it is empty.
        Return m_targetDevice
      End Get
      Set(ByVal value As CDevice)
        m_targetDevice = value
      End Set
    End Property


    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
      Get
        Return m_ExecuteResult
      End Get
    End Property


    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
      Get
        Return m_Parent
      End Get
      Set(ByVal value As System.Windows.Forms.Form)
        m_Parent = value
      End Set
    End Property

    Public Event PauseProgress(ByVal run As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd


    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
      Get
        Return m_DeviceManagementInfo
      End Get
      Set(ByVal value As CDeviceManagementInfo)
        m_DeviceManagementInfo = value
      End Set
    End Property

    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
      Get

        ' CInt converts the stored fault code, and the setter writes back into the m_Fault record
        ' shared with LastOpenAPIErrorDetail.
        Return CInt(m_Fault.faultcode)
      End Get
      Set(ByVal value As Integer)
        m_Fault.faultcode = value
      End Set
    End Property

    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
      Get
        Return m_LastError
      End Get
      Set(ByVal value As ESDKLIBERROR)
        m_LastError = value
      End Set
    End Property

    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
      Get
        Return m_Fault.faultstring
      End Get
      Set(ByVal Value As String)
        m_Fault.faultstring = Value
      End Set
    End Property

    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

#End Region

#Region "Privateメソッド"

    ''' <summary>
    ''' 途中で処理を中断するためのポーズイベントをファイアーし、呼び出し元フォームを無効にする。
    ''' </summary>
    Private Sub progressSuspend()

      ' PauseProgress(False) goes out before the form is disabled.
      RaiseEvent PauseProgress(False)

      m_Parent.Enabled = False

    End Sub

    ''' <summary>
    ''' 途中で処理を再開するためのポーズイベントをファイアーし、呼び出し元フォームを有効にする。
    ''' </summary>
    Private Sub progressResume()

      ' Re-enables the form before PauseProgress(True), which is the reverse of the suspend order.
      m_Parent.Enabled = True

      RaiseEvent PauseProgress(True)

    End Sub

#End Region

    ''' <summary>
    ''' ログファイル名
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
      Get
        ' Returns an empty string when no logger exists rather than dereferencing Nothing.
        If myLogger Is Nothing Then
          Return ""
        End If

        Return myLogger.FileName
      End Get
    End Property

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

  End Class

End Namespace
