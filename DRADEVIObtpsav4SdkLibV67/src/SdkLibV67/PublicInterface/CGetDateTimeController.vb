' Reads the device date and time through a CDateTimeGetSequence, run under a modal progress dialog
' owned by the form passed to the constructor. The sequence is built from the two folder paths and
' is given the device management info. Execute passes the sequence to FCommonProgress and waits
' for the dialog to close. LoadResult and the error properties report the outcome, and
' DateTimeSetting reaches into the sequence's Device for the setting.
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent

Namespace SdkLibV67.PublicInterface
Public Class CGetDateTimeController

    Dim m_DeviceManagementInfo As CDeviceManagementInfo
    Dim m_LogFolderPath As String
    Dim m_DataFolderPath As String
    Dim m_ComExecutable As IComExecutable
	Dim m_ParentForm As Form
    Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath
		m_ParentForm = _ParentForm
		m_ComExecutable = New CDateTimeGetSequence(_LogFolderPath, m_DataFolderPath)

		m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo


	End Sub
	Public Sub Execute()
		Dim frm As New FCommonProgress
		frm.ComExecutable = m_ComExecutable
		Application.DoEvents()
		' The stored parent form becomes the dialog's owner, and the dialog is disposed once it
		' closes.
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
            ' This class never assigns Device, so this path depends on the Device the sequence
            ' holds. The getter returns the result of Copy, while the setter stores the value
            ' directly under DeviceDataB02.
            Return m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy
        End Get
        Set(ByVal value As CDateTimeSetting)
            m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
        End Set
    End Property
End Class
End Namespace
