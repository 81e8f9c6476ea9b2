' Writes detailed settings to a target device by running a write sequence behind a modal progress
' window owned by the given parent. The constructor passes the target device, folders, key and
' auto-create-user-box flag to the sequence, then attaches the management info. Execute shows the
' dialog, swallows any exception and always disposes the form. The result flag, error values and
' the device are read back from the sequence through the properties.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV322.PublicInterface
    Public Class CWriteController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As ComSequence.IComExecutable
        Private m_Parent As System.Windows.Forms.Form

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
            ByVal _TargetDevice As DataObjectV322.CDevice, _
            ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _CreateUserBoxAuto As Boolean, _
            ByVal _Parent As System.Windows.Forms.Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            ' The target device goes straight into the sequence; the Device property later reads
            ' it back from the sequence or replaces it there.
            m_ComExecutable = New ComSequence.CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            m_Parent = _Parent
        End Sub

        Public Sub Execute()
            Dim AfterProgress As New SdkLibV322.Gui.FCommonProgress
            ' Any exception raised while showing the dialog is caught and dropped, so Execute
            ' never throws; callers must check LoadResult and the error properties.
            Try
                AfterProgress.ComExecutable = m_ComExecutable
                Application.DoEvents()
                AfterProgress.ShowDialog(m_Parent)
            Catch ex As Exception
            Finally
                ' The form is disposed in Finally because there is no Using block; a full garbage
                ' collection is then forced after every run.
                If AfterProgress IsNot Nothing Then AfterProgress.Dispose()
                AfterProgress = Nothing
                GC.Collect()
            End Try

        End Sub

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property


        Public ReadOnly Property LastError() As ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' Returns the same LastErrorInfo as LastError, typed as Integer instead of the enum.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' Returns the sequence's LastOpenAPIErrorDetail text alongside the numeric error.
        ''' </summary>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property


        ''' <summary>
        ''' Reads or replaces the device held by the sequence, which starts as the device passed to
        ''' the constructor.
        ''' </summary>
        Public Property Device() As DataObjectV322.CDevice
            Set(ByVal value As DataObjectV322.CDevice)
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

    End Class
End Namespace
