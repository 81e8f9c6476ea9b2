' Runs a date-time read sequence behind a modal progress window owned by the caller's form, then
' exposes the result. The constructor builds the sequence from the two folders alone and attaches
' the management info. Execute shows the progress form until it closes. Every property forwards to
' the sequence. DateTimeSetting reads and writes the setting stored on the sequence's device.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV322.PublicInterface
    Public Class CGetDateTimeController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As ComSequence.IComExecutable

        Private m_ParentForm As System.Windows.Forms.Form
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
            ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
            ByVal _ParentForm As System.Windows.Forms.Form, _
            Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm

            ' The sequence gets only the two folders; the management info is attached on the next
            ' line.
            m_ComExecutable = New ComSequence.CDateTimeGetSequence(_LogFolderPath, m_DataFolderPath)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub

        Public Sub Execute()
            Using AfterProgress As New SdkLibV322.Gui.FCommonProgress
                AfterProgress.ComExecutable = m_ComExecutable
                Application.DoEvents()
                ' The dialog is owned by the form given to the constructor, and Using disposes it
                ' once it closes.
                AfterProgress.ShowDialog(m_ParentForm)
            End Using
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
        ''' Goes through the sequence's Device and DeviceDataB02; Device and each level below it
        ''' must be non-null, and this class never creates a Device itself.
        ''' </summary>
        Public Property DateTimeSetting() As DataObjectV322.Device.AdminSetting.Permanent.CDateTimeSetting
            Set(ByVal value As DataObjectV322.Device.AdminSetting.Permanent.CDateTimeSetting)
                m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
            Get
                ' The getter returns what Copy yields, not the stored object, while the setter
                ' stores the reference it is given.
                Return m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy
            End Get
        End Property

    End Class
End Namespace
