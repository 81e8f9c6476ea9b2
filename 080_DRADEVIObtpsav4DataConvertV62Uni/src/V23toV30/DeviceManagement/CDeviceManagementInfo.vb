' Forwards the V23-to-V30 conversion of backup device-management info to the same-named converter
' in v3.DataConvertV30. It works on the BackupV23/BackupV30 types, not the DataObject ones.
Namespace V23toV30.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>項目変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <remarks></remarks>
	Public Overloads Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
	ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

		' Source and dest pass through untouched.
		Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

	End Function

End Class
End Namespace
