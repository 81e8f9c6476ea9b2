' Entry point for the restore feature. The constructor packs the caller's inputs into one
' AuthRestoreSetting, and Execute runs the wizard modally on it. The Result properties then read
' back what the wizard left in that same object. Call Execute before reading results.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreControl
	Private m_AuthRestoreSetting As AuthRestoreSetting
	Private m_ParentForm As System.Windows.Forms.Form
	Private m_HelpFolderPath As String = ""

	''' <summary>
	''' 初期化
	''' </summary>
	''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
	''' <param name="_Device">操作対象のデバイス情報</param>
	''' <param name="_Parent">この機能を呼び出した元のフォーム</param>
	Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo _
	 , ByVal _Device As CDevice _
	 , ByVal _Parent As System.Windows.Forms.Form _
	 , ByVal _LogFolderPath As String _
	 , ByVal _DataFolderPath As String _
	 , ByVal _CryptoKey As String _
	 , ByVal _MessageBoxTitle As String _
	 , ByVal _HelpFolderPath As String)
		m_ParentForm = _Parent
		m_HelpFolderPath = _HelpFolderPath
		m_AuthRestoreSetting = New AuthRestoreSetting

		With m_AuthRestoreSetting
			' ManagementInfo is taken through Copy, while Device is stored as given.
			.ManagementInfo = _DeviceManagementInfo.Copy
			.Device = _Device
			.LogFolderPath = _LogFolderPath
			.DataFolderPath = _DataFolderPath
			.CryptoKey = _CryptoKey
			.MessageBoxTitle = _MessageBoxTitle
		End With

	End Sub
	''' <summary>
	''' 実行
	''' </summary>
	''' <returns>実行結果</returns>
    Public Function Execute() As Boolean

		' ウィザードフォームを生成する
		Using formWizard As New AuthRestoreWizard(m_HelpFolderPath)
		' The wizard gets this same object, so ResultDevice and the other results reflect whatever
		' the wizard wrote into it.
		formWizard.AuthRestoreSetting = m_AuthRestoreSetting
		formWizard.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent

		' 表示して、キャンセルならFalseを返す
		If formWizard.ShowDialog(System.Windows.Forms.Form.ActiveForm) = System.Windows.Forms.DialogResult.Cancel Then
			' Only Cancel yields False; any other dialog result reaches True. The Using block
			' still disposes the wizard on this early return.
			Return False
		End If
		End Using

		Return True
	End Function

	''' <summary>
	''' 操作結果のデバイスを返す
	''' </summary>
	Public ReadOnly Property ResultDevice() As CDevice
		Get
			Return m_AuthRestoreSetting.Device
		End Get
	End Property

	Public ReadOnly Property ResultManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
		Get
			Return m_AuthRestoreSetting.ManagementInfo
		End Get
	End Property

	Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
		Get
			Return m_AuthRestoreSetting.CanRestoreReferLicence
		End Get
	End Property
End Class
End Namespace
