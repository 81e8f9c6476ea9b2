' Provides the V30-to-V53 step for device-management backup info; it reads nothing from the source
' and only makes sure a destination object exists.
Namespace V30toV53.DeviceManagement

Public Class CDeviceManagementInfo

	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Because dest is ByRef, a caller passing Nothing gets the new instance both returned and
        ' stored in its own variable.
        If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
		End If

		Return dest

	End Function

End Class

End Namespace
