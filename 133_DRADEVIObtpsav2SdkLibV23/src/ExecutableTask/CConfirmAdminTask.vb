' Runs CConfirmAdminSequence.ConfirmAdmin as an IExecutableTask. Execute reports progress 10, runs
' the check with the task's Parent and DeviceManagementInfo, then reports 100 and raises TaskEnd.
' The Boolean the check returns is kept for ExecuteResult.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace ExecutableTask
    ''' <summary>
    ''' 管理者の権限を確認する為のタスク: the administrator check of CConfirmAdminSequence run as a
    ''' task, without the progress window of CConfirmAdminController.
    ''' </summary>
    Public Class CConfirmAdminTask
        Implements IExecutableTask

        Private m_Sequence As ComSequence.CConfirmAdminSequence
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' The folders and key go only to the sequence, which is made once per task.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            m_Sequence = New ComSequence.CConfirmAdminSequence(_LogFolder, _DataFolder, _CryptoKey)
        End Sub

        Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress
        Public Event PauseProgress(ByVal pause As Boolean) Implements IExecutableTask.PauseProgress
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>実行: connects, logs in with the administrator password and out again.</summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            RaiseEvent NextProgress(10)
            ' Parent and DeviceManagementInfo must be set before Execute; Parent is handed to the
            ' sequence on each run.
            m_Sequence.Parent = Me.Parent
            m_ExecuteResult = m_Sequence.ConfirmAdmin(Me.DeviceManagementInfo)
            RaiseEvent NextProgress(100)
            ' TaskEnd is raised after m_ExecuteResult is stored, so a TaskEnd handler can read
            ' ExecuteResult.
            RaiseEvent TaskEnd()
        End Sub

        ''' <summary>
        ''' False until Execute has run.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
        Public Property Parent() As Form Implements IExecutableTask.Parent
        Public Property Device() As DataObject.CDevice Implements IExecutableTask.Device
        Public Property DeviceDataList() As DataObject.IDevice() Implements IExecutableTask.DeviceDataList
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo

        Public Function GetDevice(ByVal key As String) As DataObject.IDevice Implements IExecutableTask.GetDevice
            Return Nothing
        End Function

    End Class
End Namespace
