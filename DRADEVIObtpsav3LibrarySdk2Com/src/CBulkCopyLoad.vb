' Runs the given load task while relaying its progress through RaiseProgress. It then builds a
' fresh CDevice from the V3.0 device found among the task's results. The admin setting is always
' copied; the address book, authentication and box data are copied only when the constructor's
' flags ask for them. Every return goes through Finish after StartLog opened the log, and
' TargetDevice is set only when every step succeeded.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

''' <summary>
''' Reads a bulk copy's source device: its device plug-in's load task (GetBulkCopySourceDeviceLoadTask)
''' reads the device, and the task's V3.0 data becomes TargetDevice, with the address book and
''' the users' data as chosen.
''' </summary>
Public Class CBulkCopyLoad
    Inherits CBulkCopyAccess

    ''' <summary>
    ''' May be Nothing, in which case Execute logs "no load task" and fails instead of throwing.
    ''' </summary>
    Private ReadOnly m_Task As IExecutableTask
    Private ReadOnly m_AddressBook As Boolean
    ''' <summary>
    ''' Either this flag or m_UserProperty alone causes the whole Authentication part to be copied;
    ''' the two are not told apart here.
    ''' </summary>
    Private ReadOnly m_UserInfo As Boolean
    Private ReadOnly m_UserProperty As Boolean
    Private ReadOnly m_BoxText As Boolean

    Public Sub New(ByVal task As IExecutableTask, ByVal logFolder As String, ByVal addressBook As Boolean, ByVal userInfo As Boolean, ByVal userProperty As Boolean, ByVal boxText As Boolean)
        MyBase.New(logFolder)
        m_Task = task
        m_AddressBook = addressBook
        m_UserInfo = userInfo
        m_UserProperty = userProperty
        m_BoxText = boxText
    End Sub

    ''' <summary>False when the device has no load task, or the task or its data failed.</summary>
    Public Overrides Function Execute() As Boolean
        StartLog("BulkCopyLoad")
        RaiseProgress(0)
        If m_Task Is Nothing Then
            WriteLog("SourceDeviceLoad", False, "no load task")
            Return Finish(False)
        End If
        AddHandler m_Task.NextProgress, AddressOf task_NextProgress
        Try
            m_Task.Execute()
        Catch ex As Exception
            WriteLog("SourceDeviceLoad", False, ex.Message)
            Return Finish(False)
        End Try
        RemoveHandler m_Task.NextProgress, AddressOf task_NextProgress
        ' The task's error code is logged whether the task succeeded or not.
        WriteLog("SourceDeviceLoad", m_Task.ExecuteResult, m_Task.ErrorCode.ToString())
        If Not m_Task.ExecuteResult Then Return Finish(False)
        Dim source As v3.DataObjectV30.CDevice = Nothing
        ' There is no Exit For, so when the list holds several V3.0 devices the last one wins;
        ' entries of other device types are skipped.
        For Each device As v2.DataObject.IDevice In m_Task.DeviceDataList
            If TypeOf device Is v3.DataObjectV30.CDevice Then source = DirectCast(device, v3.DataObjectV30.CDevice)
        Next
        If source Is Nothing Then
            WriteLog("ConvertToV30", False, "no V3.0 data")
            Return Finish(False)
        End If
        Dim loaded As New CDevice
        loaded.ModelName = source.ModelName
        loaded.SysName = source.SysName
        loaded.SysObjectId = source.SysObjectId
        ' The address comes from this access's HostAddress, not from the task's data.
        loaded.HostAddress = HostAddress
        Try
            ' A CopyByName failure in any part aborts the whole load and logs the full exception
            ' text.
            CopyByName(source.DeviceDataB02.DeviceAdminSetting, loaded.DeviceDataB02.DeviceAdminSetting)
            If m_AddressBook Then CopyByName(source.DeviceDataB02.Address, loaded.DeviceDataB02.Address)
            If m_UserInfo OrElse m_UserProperty Then CopyByName(source.DeviceDataB02.Authentication, loaded.DeviceDataB02.Authentication)
            If m_BoxText Then CopyByName(source.DeviceDataB02.DeviceBox, loaded.DeviceDataB02.DeviceBox)
        Catch ex As Exception
            WriteLog("ConvertToV30B", False, ex.ToString())
            Return Finish(False)
        End Try
        ' Assigned only after all copies succeeded, so a failed load leaves TargetDevice as it
        ' was.
        TargetDevice = loaded
        Return Finish(True)
    End Function

    ''' <summary>
    ''' Forwards the task's percentage unchanged.
    ''' </summary>
    Private Sub task_NextProgress(ByVal percentage As Double)
        RaiseProgress(percentage)
    End Sub

End Class
