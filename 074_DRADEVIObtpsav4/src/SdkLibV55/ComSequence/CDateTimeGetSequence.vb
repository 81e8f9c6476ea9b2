' Provides the date-time retrieval step as an IComExecutable sequence built on CSdkSequence, with
' the two folders passed from the constructor. Execute processes pending window messages, reports
' progress of 100 and raises TakEnd. The Device property and Execute share m_targetDevice.
' GetDeviceDateTimeInfo and ConfirmAdmin take their inputs as arguments rather than from the
' class's properties. Error state is read and written through m_Fault and m_LastError, and
' progressSuspend and progressResume toggle the Parent form around PauseProgress events.
Imports System.Web
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports RET = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EResultType
Imports DRADEVIO.bt.psa.v4.KMJClientWrapperV55
Imports DRADEVIO.bt.psa.v4.BackupV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV55.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Resources
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Interface

Namespace SdkLibV55.ComSequence

    ''' <summary>
    ''' SdkLibV55における、日時情報を取得するシーケンス部分を実装しているクラス
    ''' </summary>
    Public Class CDateTimeGetSequence

        Inherits CSdkSequence
        Implements IComExecutable

        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)

            MyBase.New(_LogFolder, _DataFolder)

        End Sub

        Public Event OnProgress(ByVal percentage As Integer)

        Public Sub Execute() Implements IComExecutable.Execute

            ' Window messages are handled first, so the form can redraw before NextProgress
            ' reports completion at 100.
            Application.DoEvents()
            ' 状況を知らせる
            RaiseEvent NextProgress(100)

            ' Execute creates a new, empty CDevice only when none was set through the Device
            ' property, so a device set before the run is kept afterwards.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice
            End If

            ' TakEnd is raised last, after the device is in place.
            RaiseEvent TakEnd()

        End Sub

        ' 端末の日時情報取得を行う
        Public Function GetDeviceDateTimeInfo(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            ' 戻り値初期化
            Dim ret As Boolean = False

            ' The device and the management info both come from the caller rather than from Device
            ' or DeviceManagementInfo, so setting those properties does not affect this method.
            Return ret
        End Function

        ''' <summary>
        ''' The parameter has the same name as the m_DeviceManagementInfo field and hides it inside
        ''' this function, so the body sees only the argument.
        ''' </summary>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            ' 戻り値初期化
            Dim ret As Boolean = False

            Return ret
        End Function

        ''' <summary>
        ''' Uses the same inherited field that Execute fills when it is empty, so reading it after
        ''' Execute returns the device set before it, or the new CDevice.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return Me.m_targetDevice
            End Get
            Set(ByVal Value As CDevice)
                Me.m_targetDevice = Value
            End Set
        End Property


        ''' <summary>
        ''' 成否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' ExecuteResult has no setter, so only code in this class can change
                ' m_ExecuteResult.
                Return Me.m_ExecuteResult
            End Get
        End Property

        '戻り値
        Private m_ExecuteResult As Boolean

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property
        Private m_Parent As Form

        Public Event PauseProgress(ByVal pauseFlag As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The error code and the detail text from LastOpenAPIErrorDetail share the m_Fault
                ' object, so both need it to be non-Nothing. The setter stores the Integer as
                ' faultcode.
                Return CType(m_Fault.faultcode, Integer)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = Value
            End Set
        End Property
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Holds an ESDKLIBERROR in m_LastError, kept apart from the code and text in
                ' m_Fault.
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property


        ''' <summary>
        ''' NextProgress carries a Double, so the 100 that Execute passes is widened from Integer.
        ''' </summary>
        Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' 処理停止
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' PauseProgress(False) is raised while Parent is still enabled, and then the form is
            ' disabled. m_Parent has to be set through Parent first.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' 処理再開
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            ' Parent is re-enabled before PauseProgress(True) is raised, the reverse of
            ' progressSuspend's order.
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' ログファイル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string stands in for the name until myLogger is assigned.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
        ''' <summary>
        ''' The field defaults to E_Public, and BoxDeleteOption only writes it.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Private m_ResultDevice As CDevice

    End Class

End Namespace
