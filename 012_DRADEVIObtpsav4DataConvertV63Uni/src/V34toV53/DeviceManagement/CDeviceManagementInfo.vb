' Makes sure a V53 device management backup object exists, creating one when the caller passes
' Nothing, and returns it both through the ByRef parameter and as the result.
Namespace V34toV53.DeviceManagement
	Public Class CDeviceManagementInfo
		Public Shared Function ConvertItem(source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			If dest Is Nothing Then
				dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If
			With dest

			End With
			Return dest
		End Function
	End Class
End Namespace
