' Runs an administrator-confirmation step through the IComExecutable contract. The caller assigns
' Device, DeviceManagementInfo and Parent, subscribes to the events, and then calls Execute.
' Execute processes pending UI messages and reports 10 percent through NextProgress. It then
' stores the Boolean returned by ConfirmAdmin for ExecuteResult and raises TakEnd. Error state
' lives in the inherited m_Fault and m_LastError fields, which the error properties read and write
' directly. The private helpers check the load configuration for manually loaded functions, and
' they pause or resume the caller's form around an interruption.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace SdkLibV422.ComSequence

  Public Class CConfirmAdminSequence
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
    ''' パスワード暗号化キー
    ''' </summary>
    ''' <remarks></remarks>
    Private m_CryptoKey As String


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
    ''' The log and data folders go to the CSdkSequence base, while the encryption key is kept only
    ''' in this class.
    ''' </summary>
    Public Sub New( _
        ByVal _LogFolder As String, _
        ByVal _DataFolder As String, _
        ByVal _CryptoKey As String _
        )
      MyBase.New(_LogFolder, _DataFolder)
      m_CryptoKey = _CryptoKey

    End Sub

#Region "IComExecutable メンバ"

    Public Sub Execute() Implements IComExecutable.Execute

      ' Handles queued window messages on the calling thread so the caller's UI can redraw before
      ' the work starts.
      Application.DoEvents()
      RaiseEvent NextProgress(10)

      ' Passes the inherited m_DeviceManagementInfo, which is whatever was last assigned through
      ' the DeviceManagementInfo property.
      m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)

      ' Raised with no branching on the outcome, so handlers must read ExecuteResult to learn
      ' whether the step succeeded.
      RaiseEvent TakEnd()

    End Sub


    ''' <summary>
    ''' 管理者設定確認
    ''' </summary>
    ''' <param name="m_DeviceManagementInfo">機器管理情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

    End Function

    Public Property Device() As CDevice Implements IComExecutable.Device
      Get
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

        ' CInt converts the stored fault code to Integer, and the setter writes back into the same
        ' m_Fault record that LastOpenAPIErrorDetail uses for the text.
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
        ' Reads the fault text from the same m_Fault record whose code LastSdkErrorInfo exposes.
        Return m_Fault.faultstring
      End Get
      Set(ByVal Value As String)
        m_Fault.faultstring = Value
      End Set
    End Property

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

    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region


#Region "Privateメソッド"

    ''' <summary>
    ''' ファンクションによるデータ取得の判定
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

      '機器からのデータ読込では全ファンクションを一括取得する。
      'packageした場合選択できないblackbox内でUserData SettingsをRead Onlyで取得したいため
      If isLoadFromDevice(_DeviceManagementInfo, EFunction.AbbData) = True Then
        Return True
      End If
      If isLoadFromDevice(_DeviceManagementInfo, EFunction.AddressBook) = True Then
        Return True
      End If
      If isLoadFromDevice(_DeviceManagementInfo, EFunction.UserData) = True Then
        Return True
      End If

      ' Reached only when none of AbbData, AddressBook and UserData is both selected for loading
      ' and set to Manual. The checks run in that order and stop at the first match.
      Return False

    End Function

    ''' <summary>
    ''' 項目別判定
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_Function"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice( _
              ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
              ByVal _Function As EFunction _
              ) As Boolean

      Dim LoadConfig As CLoadConfig
      ' The result of ItemByFunction is used without a Nothing check, so the list must hold an
      ' entry for every function queried here.
      LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

      ' Both conditions are required: a loaded function with an option other than Manual gives
      ' False, and so does Manual with DoLoad False.
      If LoadConfig.DoLoad AndAlso LoadConfig.LoadOption = ELoadOption.Manual Then
        Return True
      End If

      Return False

    End Function

    ''' <summary>
    ''' 途中で処理を中断するためのポーズイベントをファイアーし、呼び出し元フォームを無効にする。
    ''' </summary>
    Private Sub progressSuspend()

      ' PauseProgress(False) is raised before the form is disabled, so listeners learn of the
      ' pause before input is blocked.
      RaiseEvent PauseProgress(False)


      m_Parent.Enabled = False

    End Sub

    ''' <summary>
    ''' 途中で処理を再開するためのポーズイベントをファイアーし、呼び出し元フォームを有効にする。
    ''' </summary>
    Private Sub progressResume()

      ' Mirrors progressSuspend in reverse order: the form is re-enabled first, then
      ' PauseProgress(True) signals that work continues.
      m_Parent.Enabled = True

      RaiseEvent PauseProgress(True)

    End Sub

#End Region

  End Class

End Namespace
