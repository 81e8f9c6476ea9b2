' ConvertItem makes sure a V422 device-management backup object exists, creating one when dest is
' Nothing, and returns it; no field of source is read.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV422

Namespace V34toV422.DeviceManagement
Public Class CDeviceManagementInfo
	Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
		If dest Is Nothing Then
			dest = New BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
		End If
		With dest
		End With
		Return dest
	End Function
End Class
End Namespace
