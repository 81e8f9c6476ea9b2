' Converts v3.1 backup device-management info to the v5211 type. It only ensures that a
' destination object exists and returns it; no source fields are read.
Imports DRADEVIO.bt.psa.v4

Namespace V31tov5211.DeviceManagement
	Public Class CDeviceManagementInfo
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
									 ByRef dest As DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			' dest is ByRef, so the object created here also reaches the caller's variable.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If
			With dest
			End With
			Return dest
		End Function

	End Class
End Namespace
