' Provides the V3-to-V4 step for device-management backup data, which only ensures a V4 object
' exists and returns it.
Namespace V30toV53.DeviceManagement
	Public Class CDeviceManagementInfo
		''' <summary>
		''' V3->V4変換処理
		''' </summary>
		''' <param name="source">V3データオブジェクト</param>
		''' <param name="dest">V4データオブジェクト</param>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			' Source is never read; a given dest returns unchanged, and a Nothing one is replaced
			' via ByRef.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If
			Return dest
		End Function

	End Class '/* class CDeviceManagementInfo */
End Namespace
