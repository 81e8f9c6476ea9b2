' Forwards V23→V30 conversion of backup device management info to the V3 library's class of the
' same name.
Namespace V23toV30.DeviceManagement

	''' <summary>
	''' デバイス管理情報処理（VER23→VER30）
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo

        Public Overloads Shared Function ConvertItem(ByVal source As V2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' source and dest pass through unchanged.
            Return (V3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest))

        End Function

	End Class

End Namespace
