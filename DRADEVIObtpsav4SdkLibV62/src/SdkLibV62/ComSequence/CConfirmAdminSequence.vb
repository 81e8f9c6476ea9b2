' Checks that administrator credentials work on a device by connecting, logging in and logging out
' again, behind the IComExecutable contract a plugin drives. A caller sets DeviceManagementInfo,
' then calls Execute, which reports progress, runs ConfirmAdmin and keeps its Boolean for
' ExecuteResult before raising TakEnd. Failure reasons land in the inherited m_LastError, read
' back through LastErrorInfo, while fault code and text are exposed from m_Fault. Connecting,
' logging in and out, the auth key and the logger all come from the CSdkSequence base.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Windows.Forms

Namespace SdkLibV62.ComSequence
    Public Class CConfirmAdminSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Key handed in by the constructor and held for the lifetime of the sequence.
        ''' </summary>
        Private m_CryptoKey As String

        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            ' The log and data folders go to the base sequence unchanged.
            MyBase.New(_LogFolder, _DataFolder) 'logFolder, DataFolder

            m_CryptoKey = _CryptoKey
        End Sub

#Region "External OnProgress Function Definition"

        Public Event OnProgress(ByVal percentage As Integer)

        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the message loop process pending UI messages before the blocking connect and
            ' login.
            System.Windows.Forms.Application.DoEvents()

            ' A fixed 10 is reported up front, before any device work starts.
            RaiseEvent NextProgress(10)

            ' ConfirmAdmin catches its own exceptions, so a failed check shows up here as False
            ' plus an error code rather than as a thrown exception.
            m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)


            ' Raised whether the check succeeded or failed, so listeners should read ExecuteResult
            ' and LastErrorInfo to tell the outcome.
            RaiseEvent TakEnd()
        End Sub

#End Region

#Region "Android Administrator Function Definition"


        ''' <summary>
        ''' The parameter shares the name of the member used by DeviceManagementInfo, so within this
        ''' method the passed value is the one used. Each call first resets m_LastError to NO_ERROR,
        ''' so a code left from an earlier run does not survive a success.
        ''' </summary>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' As SdkLibV42's (086): connect and log in as the administrator, then log out.
            MyBase.m_LastError = ESDKLIBERROR.NO_ERROR
            Try
                ' A failed connect stops here with CONNECT, and no login is tried.
                If Not MyBase.Connect(m_DeviceManagementInfo) Then
                    MyBase.m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                ' Login is only attempted after a successful connect; a refusal is recorded as
                ' LOGIN.
                If Not MyBase.Login() Then
                    MyBase.m_LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception from connect or login collapses into UNKNOWN; the exception detail
                ' is not kept.
                MyBase.m_LastError = ESDKLIBERROR.UNKNOWN
                Return False
            Finally
                ' Runs after every Return above. Errors during cleanup are swallowed, so they
                ' cannot replace the result already chosen.
                Try
                    ' Logout is sent only when a non-empty auth key shows a login took place. The
                    ' logger is closed on every path.
                    If Not String.IsNullOrEmpty(MyBase.m_AuthKey) Then MyBase.Logout()
                    MyBase.myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function




#End Region

#Region "对IComExecutable的扩展"

        ''' <summary>
        ''' 执行所需要的设备信息
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice)
                m_ResultDevice = value
            End Set
        End Property
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice


        ''' <summary>
        ''' 执行结果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Plugin中使用，用于停止进度提示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' 挂起时间。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' 时间结束
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TakEnd() Implements IComExecutable.TakEnd


        ''' <summary>
        ''' Device Management 管理的设备
        ''' </summary>
        ''' <remarks></remarks>
        Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property


        Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' CInt parses the stored string, so a faultcode of "12" returns 12. A non-numeric
                ' faultcode makes this getter throw InvalidCastException.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                ' Stored back as text, so the round trip through CStr and CInt keeps integer
                ' values.
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property


        ''' <summary>
        ''' 每个动作完成后触发该函数
        ''' </summary>
        ''' <remarks>
        ''' 1. 参数值   每个动作完成后执行动作所占总动作时间的比率。
        '''</remarks>
        Public Event NextProgress(ByVal Percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' 判断指定设备的指定功能是否为从设备读取
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">制定的设备信息</param>
        ''' <returns>是否为从设备读取</returns>
        ''' <remarks>插件中使用，判断设备是否有需要从设备读取的功能</remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' Checks Address, Access_Control and Job_Control in that order and stops at the first
            ' one loaded from the device.
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Access_Control) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Job_Control) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' 设定的设备的指定功能是否为从设备读取
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">制定的设备信息&#160;</param>
        ''' <param name="_Function">指定的功能</param>
        ''' <returns><para>true:表示该功能需要从设备读取</para><para>false:表示改功能不需要从设备读取</para></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' If ItemByFunction returns Nothing, reading DoLoad on the next line throws
            ' NullReferenceException.
            Dim m_LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            ' Both conditions must hold: loading is on and its source is the device. Loading from
            ' any other source gives False.
            If m_LoadConfig.DoLoad Then
                If (m_LoadConfig.LoadOption = ELoadOption.Device) Then Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' 设定当前SDK的挂起状态
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Listeners hear of the pause before the parent form is disabled. m_Parent must
            ' already be set, or this line throws.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' 关闭SDK的挂起状态
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            ' This is the mirror of progressSuspend: the form is re-enabled first, then listeners
            ' are told to resume.
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Gives an empty name rather than throwing when no logger exists.
                If Me.myLogger Is Nothing Then Return ""

                Return myLogger.FileName
            End Get
        End Property

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
#End Region

        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as E_Public until a caller sets BoxDeleteOption, which can be written but never
        ''' read back.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    End Class
End Namespace
