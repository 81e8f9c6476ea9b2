' Implements IComExecutable as a sequence whose Execute pumps pending UI messages, reports 100
' percent progress, makes sure Device holds a CDevice and raises TakEnd, without any exchange with
' the device itself. Device, DeviceManagementInfo and the error properties read and write fields
' held by the CSdkSequence base (m_targetDevice, m_DeviceManagementInfo, m_LastError, m_Fault,
' myLogger). A caller sets Device, DeviceManagementInfo and Parent before Execute and reads Device
' once TakEnd fires.
Imports System.Windows.Forms

Namespace SdkLibV62.ComSequence
    Public Class CDateTimeGetSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice

        ''' <summary>
        ''' Hands the log and data folders to CSdkSequence; nothing else is set up here, so Parent
        ''' and DeviceManagementInfo must be assigned separately.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder) 'logFolder, DataFolder
        End Sub

#Region "External OnProgress Function Definition"

        Public Event OnProgress(ByVal percentage As Integer)

        Public Sub Execute() Implements IComExecutable.Execute
            ' DoEvents processes pending Windows messages on the calling thread, letting the UI
            ' repaint before the progress handlers run.
            System.Windows.Forms.Application.DoEvents()

            ' Progress reaches 100 before Device is filled.
            RaiseEvent NextProgress(100)

            ' A new, empty CDevice is created only when none was set through Device, so any
            ' Device set by the caller stays.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
            End If


            ' Raised after Device is filled, so TakEnd handlers reading Device get a device.
            RaiseEvent TakEnd()
        End Sub

#End Region

#Region "Android Administrator Function Definition"

        Public Function GetDeviceDateTimeInfo(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice, _
                                           ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean


        End Function

        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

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
                ' Backed by m_targetDevice, the field Execute fills when it is empty.
                Return m_targetDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice)
                ' Storing Nothing here makes the next Execute replace it with an empty CDevice.
                m_targetDevice = value
            End Set
        End Property


        ''' <summary>
        ''' 执行结果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' ExecuteResult has no setter; only code inside the class can change
                ' m_ExecuteResult.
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
                ' Parent is the form that progressSuspend disables and progressResume enables;
                ' both dereference it, so it must be set before either runs.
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
                ' faultcode is held as a string: the setter stores CStr(value) and the getter
                ' converts it back with CInt, so setting 5 reads back 5, while a non-numeric
                ' faultcode makes CInt throw InvalidCastException. m_Fault is read directly here,
                ' so it must exist.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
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
                ' Passes straight through to m_Fault.faultstring, which again requires m_Fault to
                ' exist.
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
        ''' 设定当前SDK的挂起状态
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' The order mirrors progressResume: listeners hear PauseProgress(False) before the
            ' parent form is disabled, and on resume the form is enabled before
            ' PauseProgress(True).
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' 关闭SDK的挂起状态
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string rather than Nothing when no logger exists.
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
        ''' Starts as E_Public until BoxDeleteOption is set; the property cannot read it back.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    End Class
End Namespace
