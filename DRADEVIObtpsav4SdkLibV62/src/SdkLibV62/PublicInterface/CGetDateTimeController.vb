' Lets code outside the SDK read the device's date and time through a CDateTimeGetSequence shown
' behind a modal progress form. The constructor creates the sequence from the two folder paths,
' attaches the device management info and keeps the parent form. Execute shows the progress form
' owned by that parent. Afterwards the properties read the status and the date-time setting from
' the same sequence object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui

Namespace SdkLibV62.PublicInterface
	''' <summary>
	''' 機器の時刻読み込みのための入り口クラス(SDK外から使用される想定)
	''' </summary>
	''' <remarks></remarks>
	Public Class CGetDateTimeController

		Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		Private m_ComExecutable As IComExecutable
		Private m_ParentForm As System.Windows.Forms.Form

		Public Sub New(ByVal _LogFolderPath As String, _
					   ByVal _DataFolderPath As String, _
					   ByVal _CryptoKey As String, _
					   ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
					   ByVal _ParentForm As System.Windows.Forms.Form, _
					   Optional ByVal _ConfirmPassword As Boolean = False, _
					   Optional ByVal _ConfirmSsl As Boolean = False _
		)

			Me.m_LogFolderPath = _LogFolderPath
			Me.m_DataFolderPath = _DataFolderPath
			Me.m_ParentForm = _ParentForm

			' Created once here; Execute and all properties below work on this instance.
			Me.m_ComExecutable = New CDateTimeGetSequence(_LogFolderPath, Me.m_DataFolderPath)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

		Public Sub Execute()
			Using fProgress As New FCommonProgress()
				fProgress.ComExecutable = Me.m_ComExecutable
				System.Windows.Forms.Application.DoEvents()
				' The dialog is modal with m_ParentForm as owner. It returns only when the
				' progress form closes, after which Using disposes it.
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
        ''' Same LastErrorInfo value as LastError, exposed as an Integer.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public Property DateTimeSetting() As DataObjectV62.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Walks Device.DeviceDataB02 down to the date-time setting, so Device and every
                ' link in the chain must be non-Nothing or a NullReferenceException is thrown. The
                ' getter returns the result of Copy() rather than the stored object. The setter
                ' replaces the stored setting along the same path.
                Return Me.m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy()
            End Get
            Set(ByVal Value As DataObjectV62.Device.AdminSetting.Permanent.CDateTimeSetting)
                Me.m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = Value
            End Set
        End Property

    End Class
End Namespace
