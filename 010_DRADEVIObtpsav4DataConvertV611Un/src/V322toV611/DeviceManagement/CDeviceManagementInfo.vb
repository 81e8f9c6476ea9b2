' Returns the V611 backup device-management object, either the caller's or a new one. No V322
' fields are copied into it.
Namespace V322toV611.DeviceManagement

	Public Class CDeviceManagementInfo

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
							   ByRef dest As DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			' A new object is written back through ByRef dest as well as returned, so the caller's
			' variable and the result are the same instance.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If

			With dest

			End With

			Return dest

		End Function

	End Class

End Namespace
