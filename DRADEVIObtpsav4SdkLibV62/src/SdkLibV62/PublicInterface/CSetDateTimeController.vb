' Lets code outside the SDK set the device's date and time through a CDateTimeSetSequence shown
' behind a modal progress form. The constructor creates the sequence with the folder paths and the
' _SetToLocalPc flag, attaches the device management info and gives the sequence a new CDevice.
' DateTimeSetting reads and writes inside that CDevice, which the sequence holds. After Execute,
' the status properties read the same sequence object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent

Namespace SdkLibV62.PublicInterface
	''' <summary>
	''' 機器の時刻設定のための入り口クラス(SDK外から使用される想定)
	''' </summary>
	''' <remarks></remarks>
	Public Class CSetDateTimeController

		Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		Private m_ComExecutable As IComExecutable
		Private m_ParentForm As System.Windows.Forms.Form

		Public Sub New(ByVal _LogFolderPath As String, _
					   ByVal _DataFolderPath As String, _
					   ByVal _CryptoKey As String, _
					   ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
					   ByVal _SetToLocalPc As Boolean, _
					   ByVal _ParentForm As System.Windows.Forms.Form, _
					   Optional ByVal _ConfirmPassword As Boolean = False, _
					   Optional ByVal _ConfirmSsl As Boolean = False _
		)

			Me.m_LogFolderPath = _LogFolderPath
			Me.m_DataFolderPath = _DataFolderPath
			Me.m_ParentForm = _ParentForm

			Me.m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, Me.m_DataFolderPath, _SetToLocalPc)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' A freshly constructed CDevice, not one loaded from the device, so Device is not
            ' Nothing when DateTimeSetting is used.
            Me.m_ComExecutable.Device = New CDevice()

		End Sub

		Public Sub Execute()
			Using fProgress As New FCommonProgress()
				fProgress.ComExecutable = Me.m_ComExecutable
				System.Windows.Forms.Application.DoEvents()
				' The dialog is modal with m_ParentForm as owner. Execute returns only after the
				' form closes, and Using then disposes it.
				fProgress.ShowDialog(Me.m_ParentForm)
			End Using
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return Me.m_ComExecutable.ExecuteResult
            End Get
        End Property

		Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
			Get
				Return Me.m_ComExecutable.LastErrorInfo
			End Get
		End Property

		''' <summary>
		''' Same LastErrorInfo value as LastError, returned as an Integer.
		''' </summary>
		Public ReadOnly Property LastSdkError() As Integer
			Get
				Return Me.m_ComExecutable.LastErrorInfo
			End Get
		End Property

        Public Property DateTimeSetting() As DataObjectV62.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Goes through Device.DeviceData and returns the stored setting itself, with no
                ' Copy() call. Every link in that chain must be non-Nothing.
                Return Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(ByVal Value As DataObjectV62.Device.AdminSetting.Permanent.CDateTimeSetting)
                Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = Value
            End Set
        End Property

	End Class
End Namespace
