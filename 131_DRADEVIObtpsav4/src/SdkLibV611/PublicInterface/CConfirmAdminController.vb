' Runs the admin confirmation sequence behind a modal progress dialog and exposes its outcome. The
' constructor builds a CConfirmAdminSequence and hands it the device management info. Execute
' gives that sequence to an FCommonProgress dialog and blocks until the dialog closes. The
' properties forward to the same sequence object, so reading them after Execute returns gives the
' values the sequence holds then.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV611.Gui
Imports DRADEVIO.bt.psa.v4.DataObjectV611

Namespace SdkLibV611.PublicInterface
	Public Class CConfirmAdminController
		Private m_DeviceManagementInfo As CDeviceManagementInfo
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		Private m_ComExecutable As IComExecutable

		Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
						ByVal _CryptoKey As String, _
						ByVal _DeviceManagementInfo As CDeviceManagementInfo)

			m_LogFolderPath = _LogFolderPath
			m_DataFolderPath = _DataFolderPath
			m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
			m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

		End Sub
		''' <summary>
		''' 実行メソッド
		''' </summary>
		Public Sub [Execute]()

			Dim dlg As FCommonProgress = New FCommonProgress
			dlg.ComExecutable = m_ComExecutable

			' Pending window messages are processed before the modal dialog opens.
			Application.DoEvents()
			' No owner is passed, so the dialog opens without an explicit parent form.
			dlg.ShowDialog()
			dlg.Dispose()
		End Sub
		''' <summary>
		''' 入力及び出力値 カウンタ情報
		''' </summary>
		Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
			Get
				' The sequence's own info object is returned, the same one the constructor
				' assigned.
				Return m_ComExecutable.DeviceManagementInfo
			End Get
		End Property
		''' <summary>
		''' 読込成功/失敗を返す(True=成功)
		''' </summary>
		Public ReadOnly Property LoadResult() As Boolean
			Get
				Return m_ComExecutable.ExecuteResult
			End Get
		End Property
		''' <summary>
		''' 最後に検出されたエラーを返す
		''' </summary>
		Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
			Get
				Return m_ComExecutable.LastErrorInfo
			End Get
		End Property
		''' <summary>
		''' 最後に検出されたエラーを返す
		''' </summary>
		Public ReadOnly Property LastSdkError() As Integer
			Get
				' Gives the error enum's underlying number for callers that want a plain integer.
				Return CType(m_ComExecutable.LastErrorInfo, Integer)
			End Get
		End Property
		''' <summary>
		''' デバイスデータを取得または設定します
		''' </summary>
		Public Property Device() As CDevice
			Get
				Return m_ComExecutable.Device
			End Get
			Set(ByVal value As CDevice)
				m_ComExecutable.Device = value
			End Set
		End Property
	End Class
End Namespace
