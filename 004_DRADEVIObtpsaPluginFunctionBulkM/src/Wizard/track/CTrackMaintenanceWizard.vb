' Runs the track bulk-maintenance wizard on a filtered device management list. The constructor
' works on Copy of the given list and keeps only devices that can operate local user
' authentication. When access limits are on, a device also needs the admin password setting
' permission to be kept. Both selection flags are then cleared on the kept items. Execute hands
' that list, the device list setting path and the app options to FWizardMain, wires its events to
' this class's handlers and shows it modally.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace Wizard.track

	Partial Public Class CTrackMaintenanceWizard
		Inherits CWizard

		Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
		Public Property DeviceManagementInfoCollection() As CDeviceManagementInfoCollection
			Get
				Return m_DeviceManagementInfoCollection
			End Get
			Set(ByVal value As CDeviceManagementInfoCollection)
				m_DeviceManagementInfoCollection = value
			End Set
		End Property
		Private m_DeviceListSettingPath As String
		Private m_AppOption As CAppOption

		Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfoCollection, ByVal _DeviceListSettingPath As String, ByVal _AppOption As CAppOption)
			m_DeviceManagementInfoCollection = clearNotSupportDevice(_DeviceManagementInfo.Copy())
			For Each info As CDeviceManagementInfo In m_DeviceManagementInfoCollection
				' Clearing both selection flags makes every kept device start unselected in the
				' wizard.
				info.IsSelected1 = False
				info.IsSelected2 = False
			Next
			m_DeviceListSettingPath = _DeviceListSettingPath
			m_AppOption = _AppOption
		End Sub

		Private Function clearNotSupportDevice(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection
			Dim result As New CDeviceManagementInfoCollection
			For Each deviceInfo As CDeviceManagementInfo In _DeviceManagementInfoCollection
				' Devices with an empty LoadConfigList are dropped.
				If deviceInfo.LoadConfigList.Count > 0 Then
					' An exception while looking up the function or the permission drops the
					' device without notice, since the Add is the last step in the Try.
					Try
						If deviceInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction._2_23_AuthLocalUser).CanOperate Then
							If deviceInfo.AccessLimitOn Then
								If Not deviceInfo.AccessPermissionList.ItemByFunction(CEnumDefine.EFunction.ADMIN_PASS_SETTING).HavePermission Then
									Continue For
								End If
							End If
							result.Add(deviceInfo.Copy)
						Else
							Continue For
						End If
					Catch ex As Exception
					End Try

				End If
			Next
			Return result
		End Function


		Public Overrides Sub Execute()
			Dim wfm As FWizardMain = Nothing
			Try
				wfm = New FWizardMain
				wfm.DeviceManagementInfoCollection = m_DeviceManagementInfoCollection
				AddHandler wfm.OnImportExecute, AddressOf FireImport
				AddHandler wfm.OnChangeDeviceManagementEvent, AddressOf OnChangeDeviceManagement
				AddHandler wfm.OnDeviceAccessEvent, AddressOf OnDeviceAccess
				AddHandler wfm.OnDeviceLockEvent, AddressOf OnDeviceLock
				AddHandler wfm.OnReleaseDeivceLockEvent, AddressOf OnReleaseDeivceLock
				wfm.TemplateFileName = TemplateFileName
				wfm.DeviceListSettingPath = m_DeviceListSettingPath
				wfm.AppOption = m_AppOption
				wfm.StartPosition = FormStartPosition.CenterScreen
				wfm.ShowInTaskbar = False
				' Blocks until the wizard closes. Any exception from building or showing it is
				' swallowed, and the form is disposed in Finally either way.
				wfm.ShowDialog()
			Catch ex As Exception
			Finally
				If wfm IsNot Nothing Then
					Try
						wfm.Dispose()
					Catch ex As Exception
					End Try
					wfm = Nothing
				End If
			End Try
		End Sub


	End Class

End Namespace
