' Runs a date and time write step as an IComExecutable sequence driven through events. The
' constructor stores the _SetToPcDateTime flag. Execute lets pending UI messages run, reports 100
' percent and raises TakEnd, leaving Device as the caller set it. Device reads and writes the
' inherited m_targetDevice, and the error properties share the inherited m_Fault and m_LastError.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Namespace SdkLibV69.ComSequence
Public Class CDateTimeSetSequence
    Inherits CSdkSequence
    Implements IComExecutable
    Public Event OnProgress(ByVal percentage As Integer)
    Private m_SetToPcDateTime As Boolean
    Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
    Private m_ExecuteResult As Boolean
    Private m_Parent As Form

    ''' <summary>
    ''' Forwards the folders to CSdkSequence and keeps the flag in m_SetToPcDateTime for this
    ''' instance.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _SetToPcDateTime As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        m_SetToPcDateTime = _SetToPcDateTime
    End Sub
    Public Sub Execute() Implements IComExecutable.Execute
        Application.DoEvents()
        ' Progress jumps straight to 100 before TakEnd, so handlers see completed progress when
        ' the end event arrives.
        RaiseEvent NextProgress(100)
        ' Unlike the get sequence, no CDevice is created here, so Device stays Nothing if none was
        ' assigned.
        RaiseEvent TakEnd()
    End Sub
    Private Function SetDeviceDateTimeInfo() As Boolean
    End Function

    Public Property Device() As v4.DataObjectV69.CDevice Implements IComExecutable.Device
        Get
            ' Reads the inherited m_targetDevice. As in the get sequence, Execute leaves it as
            ' the caller assigned it.
            Return m_targetDevice
        End Get
        Set(ByVal value As v4.DataObjectV69.CDevice)
            m_targetDevice = value
        End Set
    End Property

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
    ''' Shares the inherited m_Fault with LastOpenAPIErrorDetail: this side holds the fault code and
    ''' that side the text.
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

    ''' <summary>
    ''' Signals a pause with PauseProgress(False) and then disables the parent, which must already
    ''' be assigned.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the parent before PauseProgress(True), so resume handlers find the form usable.
    ''' </summary>
    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists instead of failing on
            ' myLogger.FileName.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property
    ''' <summary>
    ''' Holds E_Public until BoxDeleteOption is set; the setter is the only way to change it.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
End Class
End Namespace
