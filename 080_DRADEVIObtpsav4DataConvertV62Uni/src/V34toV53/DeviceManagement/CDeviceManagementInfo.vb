' Converts V34 backup device-management info to the V53 type and returns the caller's dest when
' one is given, or else a new instance. Because dest is ByRef, the caller's variable receives that
' new instance too.
Imports BackupV53 = DRADEVIO.bt.psa.v4.BackupV53
Imports BackupV34 = DRADEVIO.bt.psa.v4.BackupV34

Namespace V34toV53.DeviceManagement

	Public Class CDeviceManagementInfo
		Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, Optional ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			If (dest Is Nothing) Then
				dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
			End If
			With dest
			End With

			Return dest
		End Function

	End Class

End Namespace
