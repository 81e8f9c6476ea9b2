' Returns the given V53 device-management backup container, or a new empty one when Nothing is
' passed. No field of the source is read.
Namespace V322toV53.DeviceManagement
	Public Class CDeviceManagementInfo

		''' <summary>
		''' DeviceManagement
		''' </summary>
		''' <param name="source">BackupV322コンテナ</param>
		''' <param name="dest">BackupV53コンテナ</param>
		''' <returns>BackupV53コンテナ</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
											ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			' dest is ByRef, so a newly created container is also written back to the caller's
			' variable.
			If dest Is Nothing Then dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
			With dest
			End With
			Return dest
		End Function

	End Class
End Namespace
