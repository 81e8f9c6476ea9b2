' Lets code outside the SDK run the administrator password confirmation sequence behind a modal
' progress form. The constructor builds a CConfirmAdminSequence from the folder paths and crypto
' key and attaches the device management info to it. Execute hands that sequence to an
' FCommonProgress form and shows it with no owner window. Every property forwards to the same
' sequence object, so results are read from it after Execute returns, and Device can be assigned
' beforehand.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting

Namespace SdkLibV62.PublicInterface
	''' <summary>
	''' 管理者PW確認のための入り口クラス(SDK外から使用される想定)
	''' </summary>
	''' <remarks></remarks>
	Public Class CConfirmAdminController

		Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		Private m_ComExecutable As IComExecutable

		Public Sub New( _
		  ByVal _LogFolderPath As String, _
		  ByVal _DataFolderPath As String, _
		  ByVal _CryptoKey As String, _
		  ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)

			Me.m_LogFolderPath = _LogFolderPath
			Me.m_DataFolderPath = _DataFolderPath

			' Created once here; Execute and every property below share this instance.
			Me.m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, Me.m_DataFolderPath, _CryptoKey)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

		Public Sub Execute()
			' ShowDialog blocks until the form closes, and Using then disposes it, so the result
			' properties are ready when Execute returns.
			Using fProgress As New FCommonProgress()
				fProgress.ComExecutable = Me.m_ComExecutable
				' Lets pending window messages, such as repaints, run before the modal loop takes
				' over.
				System.Windows.Forms.Application.DoEvents()
				fProgress.ShowDialog()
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
                ' LastSdkError returns this same LastErrorInfo value, typed as Integer instead of
                ' the enum.
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public Property Device() As DataObjectV62.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal Value As DataObjectV62.CDevice)
                m_ComExecutable.Device = Value
            End Set
        End Property

    End Class
End Namespace
