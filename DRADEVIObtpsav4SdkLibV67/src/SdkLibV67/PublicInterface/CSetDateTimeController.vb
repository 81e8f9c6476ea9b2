' Writes a date and time to the device through a CDateTimeSetSequence, run under a modal progress
' dialog owned by the given form. The constructor builds the sequence from the folders and the
' _SetToLocalPc flag, and gives it the device management info and a new CDevice. DateTimeSetting
' reads and writes that CDevice's DeviceData path. A value set before Execute is therefore already
' in the sequence's Device when the dialog is shown. LoadResult and the error properties report
' the outcome afterwards.
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace SdkLibV67.PublicInterface
Public Class CSetDateTimeController

    Dim m_DeviceManagementInfo As CDeviceManagementInfo
    Dim m_LogFolderPath As String
    Dim m_DataFolderPath As String
    Dim m_ComExecutable As IComExecutable
    Dim m_ParentForm As Form
    Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath
        m_ParentForm = _ParentForm
        ' _SetToLocalPc goes only to the sequence; this class does not keep it.
        m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
        m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        ' Gives the sequence a fresh CDevice, and DateTimeSetting reads and writes that device's
        ' DeviceData path.
        m_ComExecutable.Device = New CDevice


    End Sub
	Public Sub Execute()
		Dim frm As New FCommonProgress
		frm.ComExecutable = m_ComExecutable
		Application.DoEvents()
		frm.ShowDialog(m_ParentForm)
		frm.Dispose()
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
	Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
		Get
            Return m_ComExecutable.LastErrorInfo
        End Get
    End Property
    Public ReadOnly Property LastSdkError() As Integer
        Get
            Return m_ComExecutable.LastErrorInfo
        End Get
    End Property
    Public Property DateTimeSetting() As CDateTimeSetting
        Get
            ' This reads DeviceData rather than the DeviceDataB02 path used by the get controller,
            ' and it returns the stored object without calling Copy.
            Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
        End Get
        Set(ByVal value As CDateTimeSetting)
            m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
        End Set
    End Property
End Class
End Namespace
