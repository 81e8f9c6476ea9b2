' Fits the device date-time setting step into the IComExecutable contract. The constructor records
' in m_SetToPcDateTime whether the PC clock is wanted. Execute lets pending UI messages run,
' reports progress 100 and raises TakEnd in that order. Device, ExecuteResult and the error
' properties expose fields held here and in the CSdkSequence base.
Namespace SdkLibV322.ComSequence
    ''' <summary>
    ''' MFP日時設定シーケンス
    ''' </summary>
    Public Class CDateTimeSetSequence : Inherits CSdkSequence : Implements IComExecutable

        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
        Public Event OnProgress As OnProgressEventHandler

        ''' <summary>
        ''' Set once by the constructor and not changed afterwards in this class.
        ''' </summary>
        Private m_SetToPcDateTime As Boolean
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _SetToPcDateTime As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_SetToPcDateTime = _SetToPcDateTime
        End Sub

#Region "I/Fの為の定義等"
        Dim m_ResultDevice As DataObjectV322.CDevice
        Dim m_ExecuteResult As Boolean
        'カレントウィンドウを一時的に覚えるために使用
        Dim m_Parent As Form
        ''' <summary>
        ''' DoEvents runs before the progress event so pending UI messages are handled first. TakEnd
        ''' is always the last event raised.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Application.DoEvents()
            RaiseEvent NextProgress(100)

            '最終イベント発生
            RaiseEvent TakEnd()
        End Sub

        Private Function SetDeviceDateTimeInfo() As Boolean

            Return False
        End Function

        ''' <summary>
        ''' Backed by the base field m_targetDevice. Execute here leaves it untouched, so a caller
        ''' reads back the object it set.
        ''' </summary>
        Public Property Device() As DataObjectV322.CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice
            End Get
            Set(ByVal value As DataObjectV322.CDevice)
                m_targetDevice = value
            End Set
        End Property
        ''' <summary>
        ''' Reads m_ExecuteResult, which keeps its default False in this class.
        ''' </summary>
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
        Public Event PauseProgress(ByVal resumemode As Boolean) Implements IComExecutable.PauseProgress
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
        ''' Maps to faultcode in the base fault record m_Fault.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property
        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property
        ''' <summary>
        ''' Maps to faultstring in the same m_Fault record.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
        Public Event NextProgress(ByVal _milliseconds As Double) Implements IComExecutable.NextProgress

#End Region

        ''' <summary>
        ''' Raises PauseProgress(False) and then disables Parent; progressResume mirrors this order.
        ''' m_Parent must be set before either is called.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string when the base has no logger, otherwise the logger's file name.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing = True Then Return ""
                Return Me.myLogger.FileName
            End Get
        End Property

    End Class
End Namespace
