' Provides a date-time acquisition sequence through IComExecutable. The caller sets
' DeviceManagementInfo and Parent, calls Execute, and listens for NextProgress and TakEnd. Execute
' reports full progress, replaces the inherited target device with a new CDevice and signals
' completion; the Device property exposes that same inherited field. GetDeviceDateTimeInfo and
' ConfirmAdmin return False for any input, and Execute does not call them. The error properties
' and the suspend and resume helpers work on base-class state and the parent form, as in the other
' sequences.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace SdkLibV54.ComSequence
''' <summary>
''' LunarClientBase開発時に使用しているSdkLib.ComSequenceの本体は
''' Solution側に移動した。
''' SdkLibV54からはユーザーボックス排他を行わない場合のみ使用するシーケンス
''' </summary>
''' <remarks></remarks>
Public Class CDateTimeGetSequence
    Inherits CSdkSequence
    Implements IComExecutable

    Public Event OnProgress(ByVal percentage As Integer)
#Region " parameters "

    Dim m_ResultDevice As CDevice '返却用デバイス情報
    Dim m_ExecuteResult As Boolean
    Dim m_Parent As Form
    ''' <summary>
    ''' Starts at E_Public and changes only through the write-only BoxDeleteOption.
    ''' </summary>
    Dim myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public


#End Region

#Region " constructor "
    '---------------------------------------------------------------------------
    '	関数名	： New
    '	機能	： コンストラクタ	
    '	備考	： 
    '---------------------------------------------------------------------------
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
    End Sub
#End Region

    ''' <summary>
    ''' シーケンス実行部
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute
        '処理開始
        Application.DoEvents()

        RaiseEvent NextProgress(100)

        'デバイスリスト作成
        m_targetDevice = New CDevice
        RaiseEvent TakEnd()
    End Sub
    ''' <summary>
    ''' 取得シーケンス実行部
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetDeviceDateTimeInfo(ByVal _Device As CDevice, _
                                ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' 管理者ログイン部
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Uses the inherited m_targetDevice, so it returns the device that Execute creates.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return Me.m_targetDevice
        End Get
        Set(ByVal Value As CDevice)
            Me.m_targetDevice = Value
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
    ''' Assigning here replaces the base-class record for every later use on this instance.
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
    ''' Shares m_Fault with LastOpenAPIErrorDetail; the getter's CInt conversion throws if the
    ''' stored code cannot become an Integer.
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
    ''' Shadows hides any base member of the same name; the value is the inherited m_LastError
    ''' field.
    ''' </summary>
    Public Shadows Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError

        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value

        End Set
    End Property
    Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring

        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value

        End Set
    End Property

    Public Event NextProgress(ByVal max As Double) Implements IComExecutable.NextProgress


    ''' <summary>
    ''' Raises PauseProgress(False) before disabling Parent, which must be set first or the form
    ''' access throws.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub
    ''' <summary>
    ''' Re-enables the form before raising PauseProgress(True), the reverse of progressSuspend.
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
            ' Falls back to an empty string when no logger has been created.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Only a setter exists, so the option cannot be read back from outside.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

End Class

End Namespace
