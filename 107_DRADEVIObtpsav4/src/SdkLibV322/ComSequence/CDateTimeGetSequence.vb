' Fits the device date-time retrieval step into the IComExecutable contract used by the other
' sequences. Execute lets pending UI messages run, reports progress 100 in one step, replaces the
' base's m_targetDevice with a new CDevice and raises TakEnd. Device reads and writes that same
' base field, so its value after Execute is the new object. The error properties forward to
' m_LastError and m_Fault in the base class.
Namespace SdkLibV322.ComSequence
    ''' <summary>
    ''' MFP日時取得用シーケンス
    ''' </summary>
    Public Class CDateTimeGetSequence : Inherits CSdkSequence : Implements IComExecutable


        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
        Public Event OnProgress As OnProgressEventHandler

        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)
        End Sub

#Region "I/Fの為の定義等"
        Dim m_ResultDevice As DataObjectV322.CDevice
        Dim m_ExecuteResult As Boolean
        'カレントウィンドウを一時的に覚えるために使用
        Dim m_Parent As Form
        ''' <summary>
        ''' The whole progress of 100 is reported before any other work, so a listener sees
        ''' completion at once.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Application.DoEvents()
            RaiseEvent NextProgress(100)

            ' Any device set through Device before Execute is replaced here. A caller reading
            ' Device after TakEnd gets this fresh object, not the one it passed in.
            m_targetDevice = New DataObjectV322.CDevice

            '最終イベント発生
            RaiseEvent TakEnd()
        End Sub

        Public Function GetDeviceDateTimeInfo(ByVal _Device As DataObjectV322.CDevice, _
                                     ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            Return False
        End Function

        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            Return False
        End Function

        ''' <summary>
        ''' Backed by the base field m_targetDevice, which Execute overwrites.
        ''' </summary>
        Public Property Device() As DataObjectV322.CDevice Implements IComExecutable.Device
            Get
                Return m_targetDevice
            End Get
            Set(ByVal value As DataObjectV322.CDevice)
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
        ''' <summary>
        ''' Reads and writes the base m_LastError directly; no step in this class changes it.
        ''' </summary>
        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property
        ''' <summary>
        ''' Maps to faultstring in m_Fault, next to the code that LastSdkErrorInfo exposes.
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
        ''' Raises PauseProgress(False) before disabling Parent; progressResume re-enables Parent
        ''' first and then raises PauseProgress(True). Both need Parent set.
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
        ''' Returns an empty string when the base has no logger.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing = True Then Return ""
                Return Me.myLogger.FileName
            End Get
        End Property
    End Class
End Namespace
