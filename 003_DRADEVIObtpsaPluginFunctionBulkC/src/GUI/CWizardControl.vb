' Builds a wizard setting from the supported devices in a collection, shows the wizard form
' modally, and passes the form's plugin, device-access and lock events on as this object's own
' events. Construction must come first: it filters the devices, clears their statuses and adds one
' blank destination device per target. Execute then hands that setting to the form, attaches relay
' handlers, waits for the dialog and disposes the form. A plugin request travels from the form
' through WizardMain_OnGetPlugin and GetPlugin to the OnGetPlugin subscriber, and the result comes
' back through ByRef arguments.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace GUI
	Public Class CWizardControl
		Public Event OnGetPlugin As OnGetPluginDelegate

		''' <summary>
		''' Keeps the parent form; the other constructor does the same setup but leaves m_ParentForm
		''' as Nothing.
		''' </summary>
		Sub New(_DeviceManagementInfoCollection As CDeviceManagementInfoCollection, _DeviceListSettingPath As String, _Parent As Form, _AppOption As CAppOption)
			m_WizardSetting = New CWizardSetting()
			m_WizardSetting.TargetDeviceManagementInfoList = Me.clearNotSupportDevice(_DeviceManagementInfoCollection)
			m_WizardSetting.DeviceListSettingPath = _DeviceListSettingPath
			m_WizardSetting.DestinationDeviceList.Clear()
			' Each kept device starts with no result or fault status and gets one blank CDevice,
			' so both lists have the same count; for example, 3 supported devices give 3 blank
			' destinations.
			For i As Integer = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
				m_WizardSetting.TargetDeviceManagementInfoList(i).ResultStatus = CDeviceManagementInfo.EResultStatus.None
				m_WizardSetting.TargetDeviceManagementInfoList(i).FaultStatus = CDeviceManagementInfo.EFaultStatus.None
				m_WizardSetting.DestinationDeviceList.Add(New CDevice())
			Next

			m_ParentForm = _Parent
			m_DeviceListSettingPath = _DeviceListSettingPath
			m_WizardSetting.AppOption = _AppOption
		End Sub

		Sub New(_DeviceManagementInfoCollection As CDeviceManagementInfoCollection, _DeviceListSettingPath As String, _AppOption As CAppOption)
			m_WizardSetting = New CWizardSetting()
			m_WizardSetting.TargetDeviceManagementInfoList = Me.clearNotSupportDevice(_DeviceManagementInfoCollection)
			m_WizardSetting.DeviceListSettingPath = _DeviceListSettingPath
			m_WizardSetting.DestinationDeviceList.Clear()
			For i As Integer = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
				m_WizardSetting.TargetDeviceManagementInfoList(i).ResultStatus = CDeviceManagementInfo.EResultStatus.None
				m_WizardSetting.TargetDeviceManagementInfoList(i).FaultStatus = CDeviceManagementInfo.EFaultStatus.None
				m_WizardSetting.DestinationDeviceList.Add(New CDevice())
			Next

			m_DeviceListSettingPath = _DeviceListSettingPath
			m_WizardSetting.AppOption = _AppOption
		End Sub


		''' <summary>
		''' A device is kept only if its config list is non-empty, its LocalFilePath entry reports
		''' CanOperate, and it is not local-file-managed. Any exception from the lookup or the
		''' checks drops that device without notice, and an empty input gives an empty collection.
		''' </summary>
		Private Function clearNotSupportDevice(_DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection
			Dim newCollection As CDeviceManagementInfoCollection = New CDeviceManagementInfoCollection()

			For Each deviceInfo As CDeviceManagementInfo In _DeviceManagementInfoCollection
				If deviceInfo.LoadConfigList.Count > 0 Then
					Try
						Dim x = deviceInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.LocalFilePath)
						If x.CanOperate = True AndAlso deviceInfo.IsLocalFileManagement = False Then
							newCollection.Add(deviceInfo)
						End If
					Catch ex As Exception
					End Try
				End If
			Next

			Return newCollection
		End Function

		' メインフォームを起動する
		Public Function Execute() As Boolean
			Dim oFMain As FWizardMain = Nothing
			' Returns False on Cancel or on any exception, which is shown as a formatted message.
			' It returns True for every other dialog result.
			Try
				oFMain = New FWizardMain()
				oFMain.WizardSetting = Me.m_WizardSetting
				oFMain.StartPosition = FormStartPosition.CenterScreen
				' The handlers are attached before ShowDialog, because the form can raise these
				' events only while it is shown.
				AddHandler oFMain.OnChangeDeviceManagementEvent, AddressOf OnChangeDeviceManagement
				AddHandler oFMain.OnGetPlugin, AddressOf WizardMain_OnGetPlugin
				AddHandler oFMain.OnDeviceAccessEvent, AddressOf OnDeviceAccess
				AddHandler oFMain.OnDeviceLockEvent, AddressOf OnDeviceLock
				AddHandler oFMain.OnReleaseDeivceLockEvent, AddressOf OnReleaseDeivceLock
				' 表示する
				If oFMain.ShowDialog() = DialogResult.Cancel Then
					Return False
				End If
			Catch ex As Exception
				Dim f As CFormatMessage = New CFormatMessage()
				f.MakeBusinessLogicLayerMessage(ex.Message)
				MessageBox.Show(f.FormatMessage(), f.FormatTitle(Me.[GetType]().Name))
				Return False
			Finally
				' The form is disposed on every path, and any failure in Dispose is ignored.
				If Not oFMain Is Nothing Then
					Try
						oFMain.Dispose()
					Catch ex As Exception
					Finally
						oFMain = Nothing
					End Try
				End If
			End Try

			Return True
		End Function

		Public Event OnChangeDeviceManagementEvent(_DeviceManagementInfo As CDeviceManagementInfo)

		Private Sub OnChangeDeviceManagement(_DeviceManagementInfo As CDeviceManagementInfo)
		End Sub

		''' <summary>
		''' The result is Nothing when there is no subscriber or when the subscriber leaves the
		''' ByRef argument unset.
		''' </summary>
		Public Function GetPlugin(oDeviceManagementInfo As CDeviceManagementInfo) As AbstractDevicePlugin
			Dim plugin As AbstractDevicePlugin = Nothing
			RaiseEvent OnGetPlugin(oDeviceManagementInfo, plugin)
			Return plugin
		End Function

		''' <summary>
		''' Connects the form's request to GetPlugin and writes the plugin back into the form's
		''' ByRef argument.
		''' </summary>
		Private Sub WizardMain_OnGetPlugin(oDeviceInfo As CDeviceManagementInfo, ByRef oPlugin As AbstractDevicePlugin)
			oPlugin = GetPlugin(oDeviceInfo)
		End Sub
		Public Event OnDeviceLockEvent(targetInfo As CDeviceManagementInfo, releaseLock As Boolean)
		Public Sub OnDeviceLock(targetInfo As CDeviceManagementInfo, releaseLock As Boolean)
			RaiseEvent OnDeviceLockEvent(targetInfo, releaseLock)
		End Sub
		Public Event OnDeviceAccessEvent(targetInfo As CDeviceManagementInfo, isEnd As Boolean, nStatus As Integer, sMsg As String, sMsg2 As String)
		''' <summary>
		''' When the caller omits sMsg2, the event receives an empty string.
		''' </summary>
		Public Sub OnDeviceAccess(targetInfo As CDeviceManagementInfo, isEnd As Boolean, nStatus As Integer, sMsg As String, Optional sMsg2 As String = "")
			RaiseEvent OnDeviceAccessEvent(targetInfo, isEnd, nStatus, sMsg, sMsg2)

		End Sub
		Public Event OnReleaseDeivceLockEvent(targetInfoList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
		Public Sub OnReleaseDeivceLock(targetInfoList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
			RaiseEvent OnReleaseDeivceLockEvent(targetInfoList)
		End Sub

		''' <summary>
		''' The ByRef parameter is how a subscriber returns the plugin it finds.
		''' </summary>
		Public Delegate Sub OnGetPluginDelegate(oDeviceManagementInfo As CDeviceManagementInfo, ByRef oPlugin As AbstractDevicePlugin)

		Private m_ParentForm As Form
		Private m_DeviceListSettingPath As String
		''' <summary>
		''' Execute assigns this instance to the form's WizardSetting property.
		''' </summary>
		Private m_WizardSetting As CWizardSetting
	End Class
End Namespace
