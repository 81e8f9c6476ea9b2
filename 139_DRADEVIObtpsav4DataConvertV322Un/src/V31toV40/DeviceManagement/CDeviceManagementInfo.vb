Namespace V31toV40.DeviceManagement
	''' <summary>
	''' Works on the backup types (BackupV31 to BackupV40), not on the DataObject types the other
	''' converters use.
	''' </summary>
	Public Class CDeviceManagementInfo

		''' <summary>
		''' [Method]Convert V31 item data to V40 item
		''' </summary>
		''' <param name="source">V31 item data</param>
		''' <param name="dest">V40 item data</param>
		''' <returns>V40 item data</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem( _
		ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			' dest is ByRef, so the caller's variable follows any object the target converter
			' assigns.
			Dim item As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo = v4.DataConvertV40.UnityToUnity.V31toV40.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

			Return item
		End Function

	End Class


End Namespace
