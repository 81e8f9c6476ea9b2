' Provides the V4.22 backup device-management-info object for a V3.0 one: dest is reused, or
' created when it is Nothing, then written back through ByRef and returned; no value is read from
' source.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.BackupV30
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.BackupV422

Namespace V30toV422.DeviceManagement
	'''<summary>
	'''端末管理情報
	'''</summary>
	Public Class CDeviceManagementInfo

		Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			If dest Is Nothing Then
				dest = New BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
			End If

			With dest
			End With

			Return dest
		End Function


	End Class
End Namespace
