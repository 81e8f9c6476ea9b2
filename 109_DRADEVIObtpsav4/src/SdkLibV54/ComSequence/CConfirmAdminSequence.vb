' Wraps an administrator check as a sequence that a caller drives through IComExecutable. The
' caller sets DeviceManagementInfo and Parent, calls Execute, then reads ExecuteResult and the
' error properties. Execute reports progress, stores what ConfirmAdmin returns for the inherited
' device management record, and raises TakEnd to signal completion. Error state lives in
' base-class fields (m_Fault and m_LastError), which the error properties read and write directly.
' The private suspend and resume helpers pair a PauseProgress event with disabling and re-enabling
' the parent form.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace SdkLibV54.ComSequence
Public Class CConfirmAdminSequence
    Inherits DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CSdkSequence
    Implements IComExecutable

    Public Event OnProgress(ByVal percentage As Integer)
#Region " parameters "
    Dim m_ResultDevice As CDevice
    Dim m_CryptoKey As String
    Dim m_ExecuteResult As Boolean
    Dim m_Parent As Form
    ''' <summary>
    ''' Starts at E_Public and changes only through BoxDeleteOption, which is write-only, so nothing
    ''' outside can read it back.
    ''' </summary>
    Dim myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
#End Region

#Region " constructor "
    '---------------------------------------------------------------------------
    '	関数名	： New
    '	機能	： コンストラクタ	
    '	備考	： 
    '---------------------------------------------------------------------------
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        ' The base constructor takes only the two folders, so the key is kept in this class alone.
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
    End Sub
#End Region

    ''' <summary>
    ''' Runs on the caller's thread. DoEvents lets pending UI messages run before work starts, and
    ''' NextProgress(10) is raised before the check. TakEnd is raised last, after m_ExecuteResult is
    ''' updated, so TakEnd handlers can read the outcome.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        '処理開始
        Application.DoEvents()

        RaiseEvent NextProgress(10)
        '管理者ログイン処理
        m_ExecuteResult = ConfirmAdmin(MyBase.m_DeviceManagementInfo)

        RaiseEvent TakEnd()
    End Sub
    ''' <summary>
    ''' Returns False for any argument. Inside the body, the parameter hides the inherited field of
    ''' the same name.
    ''' </summary>
    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Backed by m_ResultDevice, a field of this class, whereas the date-time sequences expose the
    ''' inherited m_targetDevice.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return Me.m_ResultDevice
        End Get
        Set(ByVal Value As CDevice)
            Me.m_ResultDevice = Value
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
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd
    ''' <summary>
    ''' Reads and writes the inherited field directly, so Execute checks whichever record was last
    ''' assigned here.
    ''' </summary>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return (MyBase.m_DeviceManagementInfo)
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            MyBase.m_DeviceManagementInfo = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the code in the m_Fault object shared with LastOpenAPIErrorDetail. The getter
    ''' converts with CInt, so a stored code that cannot become an Integer throws when read.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = Value
        End Set
    End Property
    ''' <summary>
    ''' Shadows hides any base member of the same name when accessed through this class; the value
    ''' itself lives in the inherited m_LastError field.
    ''' </summary>
    Public Shadows Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the text part of the same m_Fault object that LastSdkErrorInfo uses for the
    ''' code.
    ''' </summary>
    Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    Public Event NextProgress(ByVal max As Double) Implements IComExecutable.NextProgress

#Region "Util"

    '取得要否判定
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' Checks AddressBook, then BatchSetting, then CommonValue, and stops at the first match.
        ' For example, if AddressBook has DoLoad False and BatchSetting has DoLoad True with
        ' FromDevice, the result is True and CommonValue is never looked up.
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.AddressBook) Then Return True
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.BatchSetting) Then Return True
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.CommonValue) Then Return True
        Return False
    End Function

    '取得要否判定
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        Dim src As CLoadConfig
        ' Requires LoadConfigList to be set; the entry found is used without a null check, so it
        ' must exist for the function asked about.
        src = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        ' Both conditions must hold, so an entry with DoLoad True and another LoadOption yields
        ' False. AndAlso skips the LoadOption test when DoLoad is False.
        If src.DoLoad AndAlso src.LoadOption = ELoadOption.FromDevice Then
            Return True
        End If
        Return False
    End Function

#End Region

    ''' <summary>
    ''' Notifies listeners first, with IsResume False, and then disables Parent, which must be set
    ''' beforehand or the form access throws NullReferenceException.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub
    ''' <summary>
    ''' Reverses progressSuspend: the form is re-enabled before listeners hear IsResume True.
    ''' </summary>
    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' logファイルの名前
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string instead of Nothing when no logger exists, so callers always
            ' get a string.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property
End Class

End Namespace
