' Hands back the V66 backup device-management object passed by reference. When that object is
' Nothing, it first creates one and stores it there.
Namespace V40toV66.DeviceManagement
	Public Class CDeviceManagementInfo
		Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
									 ByRef dest As BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo


			If dest Is Nothing Then
				dest = New BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If

			With dest

			End With
			Return dest

		End Function
	End Class
End Namespace
