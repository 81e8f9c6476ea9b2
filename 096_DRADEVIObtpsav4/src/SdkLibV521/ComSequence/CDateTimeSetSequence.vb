' Date and time setting sequence with the same IComExecutable wiring as the retrieval sequence:
' the caller sets Device, Parent and DeviceManagementInfo, then calls Execute and waits for
' TakEnd. The constructor records whether the PC clock is the value to apply. Execute only yields
' to the message loop, reports 100 percent progress and signals completion. Unlike the retrieval
' sequence, it leaves the working device as it was assigned.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV521.ComSequence
Public Class CDateTimeSetSequence
    Inherits CSdkSequence
    Implements IComExecutable


    Public Event OnProgress(ByVal percentage As Integer)


    Private m_SetToPcDateTime As Boolean

    Private m_ResultDevice As CDevice
    Private m_ExecuteResult As Boolean
    Private m_Parent As System.Windows.Forms.Form


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolder">ログフォルダ</param>
    ''' <param name="_DataFolder">データフォルダ</param>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, _SetToPcDateTime As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        ' The flag is stored once here and is not changed by any other member.
        m_SetToPcDateTime = _SetToPcDateTime

    End Sub
    ''' <summary>
    ''' 呼び出し元からの実行関数
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        '画面を無応答にさせないため
        System.Windows.Forms.Application.DoEvents()


        ' Execute makes no device call, so progress is reported as complete in one step before
        ' TakEnd.
        RaiseEvent NextProgress(100)


        RaiseEvent TakEnd()

    End Sub
    ''' <summary>
    ''' デバイスタイム処理設定
    ''' </summary>
    ''' <returns>設定結果</returns>
    Private Function SetDeviceDateTimeInfo() As Boolean

    End Function

    Public Property Device As CDevice Implements IComExecutable.Device
        Get
            Return m_targetDevice
        End Get
        Set(value As CDevice)
            m_targetDevice = value
        End Set
    End Property


    ''' <summary>
    ''' No member of this class assigns m_ExecuteResult, so this returns False, the Boolean default.
    ''' </summary>
    Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property



    Public Property Parent As Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(value As Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property




    Public Event PauseProgress(ByVal isContinue As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo

        Get
            Return m_DeviceManagementInfo
        End Get
        Set(value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the number in m_Fault.faultcode, and the getter converts it back with
    ''' CType. If faultcode holds text that is not a number, that conversion throws.
    ''' </summary>
    Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return CType(m_Fault.faultcode, Integer)
        End Get
        Set(value As Integer)
            m_Fault.faultcode = value
        End Set
    End Property
    Public Property [LastErrorInfo]() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo

        Get
            Return m_LastError
        End Get
        Set(value As CSdkSequence.ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(value As String)
            m_Fault.faultstring = value
        End Set
    End Property

    Public Event NextProgress(addValue As Double) Implements IComExecutable.NextProgress



    ''' <summary>
    ''' The pause event fires before Parent is disabled, and progressResume enables Parent before
    ''' the resume event fires. Parent must be set, or these subs throw NullReferenceException.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False

    End Sub

    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)

    End Sub

    ''' <summary>
    ''' Empty string rather than Nothing when no logger exists.
    ''' </summary>
    Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName

        Get
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName

        End Get

    End Property

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Defaults to E_Public and can only be changed through the write-only BoxDeleteOption
    ''' property.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
        Set(value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property
End Class
End Namespace
