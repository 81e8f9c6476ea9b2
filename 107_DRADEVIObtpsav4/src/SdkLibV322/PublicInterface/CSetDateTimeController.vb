' Writes a date and time to a device by running a date-time set sequence behind a modal progress
' window owned by the caller's form. The constructor passes the folders and the set-to-local-PC
' flag to the sequence. It also gives the sequence a new empty device, so the caller can store a
' DateTimeSetting on it before Execute. Execute shows the dialog until it closes. All results are
' read from the sequence afterwards.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV322.PublicInterface
    Public Class CSetDateTimeController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As ComSequence.IComExecutable

        Private m_ParentForm As System.Windows.Forms.Form
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
            ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, _
            ByVal _ParentForm As System.Windows.Forms.Form, _
            Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm

            ' The _SetToLocalPc flag goes only to the sequence; this class never reads it again.
            m_ComExecutable = New ComSequence.CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' Creating the device here means DateTimeSetting has a device to reach into, even
            ' before Execute and without a caller-supplied Device.
            m_ComExecutable.Device = New DataObjectV322.CDevice
        End Sub

        Public Sub Execute()
            Using AfterProgress As New SdkLibV322.Gui.FCommonProgress
                AfterProgress.ComExecutable = m_ComExecutable
                Application.DoEvents()
                ' The dialog is owned by the constructor's form, and Using disposes it once it
                ' closes.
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
        ''' Goes through DeviceData, not the DeviceDataB02 used by the date-time read controller.
        ''' Both the getter and the setter work on the stored object itself, so changes to a
        ''' returned setting are seen by the sequence.
        ''' </summary>
        Public Property DateTimeSetting() As DataObjectV322.Device.AdminSetting.Permanent.CDateTimeSetting
            Set(ByVal value As DataObjectV322.Device.AdminSetting.Permanent.CDateTimeSetting)
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
            Get
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
        End Property

    End Class
End Namespace
