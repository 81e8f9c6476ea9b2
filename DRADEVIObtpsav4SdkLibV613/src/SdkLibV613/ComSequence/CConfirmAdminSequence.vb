' Checks that a device accepts the administrator login. Execute yields to the UI message loop,
' reports 10% progress, runs ConfirmAdmin on the management info assigned earlier through
' DeviceManagementInfo, stores the outcome for ExecuteResult and raises TakEnd. ConfirmAdmin
' connects and then logs in. It records the first step that fails as an ESDKLIBERROR in the
' inherited m_LastError, and it logs out afterwards whenever m_AuthKey is non-empty. The remaining
' members expose the IComExecutable contract and pass error details straight through to the fault
' and error fields held by the base sequence.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Namespace SdkLibV613.ComSequence
Public Class CConfirmAdminSequence
    Inherits CSdkSequence
    Implements IComExecutable
    Public Event OnProgress(ByVal percentage As Integer)
    Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
    Private m_CryptoKey As String
    Private m_ExecuteResult As Boolean
    Private m_Parent As Form

    ''' <summary>
    ''' Forwards the folders to the base sequence and keeps the key in m_CryptoKey; no connection is
    ''' made here.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
    End Sub
    ''' <summary>
    ''' DeviceManagementInfo must be assigned before this runs, because ConfirmAdmin is handed the
    ''' inherited m_DeviceManagementInfo.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        Application.DoEvents()
        RaiseEvent NextProgress(10)
        m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)
        ' Raised only after m_ExecuteResult is stored, so a TakEnd handler that reads
        ' ExecuteResult sees this run's outcome.
        RaiseEvent TakEnd()
    End Sub
    ''' <summary>
    ''' The parameter has the same name as the inherited field and hides it inside this function, so
    ''' the function works on whatever info it is given.
    ''' </summary>
    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        ' Reset first so that a failure code from an earlier run is not reported for this one.
        m_LastError = ESDKLIBERROR.NO_ERROR
        Try
            ' Stops at the first failure and records it: CONNECT when Connect fails, LOGIN when
            ' Login fails, and UNKNOWN when either one throws. True means both steps succeeded.
            If Not Connect(m_DeviceManagementInfo) Then
                m_LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            If Not Login() Then
                m_LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            Return True
        Catch ex As Exception
            m_LastError = ESDKLIBERROR.UNKNOWN
            Return False
        Finally
            Try
                ' Runs after the return value is fixed. Logout is tried only when m_AuthKey is
                ' non-empty, and any exception from it is swallowed, so cleanup never changes the
                ' result or m_LastError.
                If Not String.IsNullOrEmpty(m_AuthKey) Then Logout()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Backed by m_ResultDevice, which Execute in this class does not write; it returns whatever a
    ''' caller assigned, or Nothing.
    ''' </summary>
    Public Property Device() As v4.DataObjectV613.CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As v4.DataObjectV613.CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' False until Execute has run; after that it holds the outcome of the latest ConfirmAdmin call
    ''' made by Execute.
    ''' </summary>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As Form)
            m_Parent = value
        End Set
    End Property

    Public Event PauseProgress(ByVal isResume As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' This property and the two error properties below read and write the base sequence's m_Fault
    ''' and m_LastError directly, so a value set here is what later readers see.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return m_Fault.faultcode
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = value
        End Set
    End Property

    Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As CSdkSequence.ESDKLIBERROR)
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

    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        If Me.isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Card) Then
            Return True
        End If
        If Me.isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Copier) Then
            Return True
        End If
        If Me.isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.FAX) Then
            Return True
        End If
        Return False
    End Function
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
        Dim config As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
        config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If config.DoLoad = True AndAlso config.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Device Then
            Return True
        End If
        Return False
    End Function

    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub

    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    ''' <summary>
    ''' Write-only; the value goes to myBoxDeleteOption, which starts as E_Public.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
End Class
End Namespace
