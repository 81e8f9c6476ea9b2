' Sets the device's date and time behind a modal progress dialog. The constructor creates a
' date-time set sequence, passing _SetToLocalPc through unchanged, and assigns it the device
' management info and a new CDevice. A caller can then fill DateTimeSetting, call Execute, and
' read LoadResult and the error properties from the same sequence.
Imports DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence

Namespace SdkLibV34.PublicInterface
  Public Class CSetDateTimeController
    Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As IComExecutable
    Private m_ParentForm As Form
    Sub New(ByVal _LogFolderPath As String, _
            ByVal _DataFolderPath As String, _
            ByVal _CryptoKey As String, _
            ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal _SetToLocalPc As Boolean, _
            ByVal _ParentForm As Form, _
            Optional ByVal _ConfirmPassword As Boolean = False, _
            Optional ByVal _ConfirmSsl As Boolean = False)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_ParentForm = _ParentForm
      m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
      ' A device object is attached up front, so DateTimeSetting has a Device to start from before
      ' anything has been loaded.
      m_ComExecutable.Device = New DataObjectV34.CDevice()
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the progress form closes, with the constructor's form as owner. The
    ''' Using block disposes the form whether the dialog returns or throws.
    ''' </summary>
    Public Sub Execute()
      Using fcp As New Gui.FCommonProgress
        fcp.ComExecutable = m_ComExecutable
        System.Windows.Forms.Application.DoEvents()
        fcp.ShowDialog(m_ParentForm)
      End Using
    End Sub

    Public ReadOnly Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
      Get
        Return m_ComExecutable.DeviceManagementInfo
      End Get
    End Property

    Public ReadOnly Property LoadResult() As Boolean
      Get
        Return m_ComExecutable.ExecuteResult
      End Get
    End Property

    Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
      Get
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property

    ''' <summary>
    ''' Same LastErrorInfo value as LastError, as an Integer.
    ''' </summary>
    Public ReadOnly Property LastSdkError As Integer
      Get
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property

    ''' <summary>
    ''' Both accessors go through Device.DeviceData.DeviceAdminSetting.PermanentSetting on the
    ''' sequence's own device, so a value set here sits on the object the sequence holds when
    ''' Execute runs. The getter returns that stored instance directly.
    ''' </summary>
    Public Property DateTimeSetting() As DataObjectV34.Device.AdminSetting.Permanent.CDateTimeSetting
      Get
        Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
      End Get
      Set(ByVal value As DataObjectV34.Device.AdminSetting.Permanent.CDateTimeSetting)
        m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
      End Set
    End Property

  End Class
End Namespace
