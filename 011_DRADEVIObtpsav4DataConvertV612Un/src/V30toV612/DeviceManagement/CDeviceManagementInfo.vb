' Returns a V612 backup device management object for the converter chain. It reads nothing from
' source and only makes sure dest is not Nothing.
Namespace V30toV612.DeviceManagement
	''' <summary>
	''' デバイスマネージメント情報コンバートメッソドクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo

		''' <summary>
		''' デバイスマネージメント情報　コンバートメソッド
		''' </summary>
		''' <param name="source">コンバート元データ</param>
		''' <param name="dest">コンバート先データ</param>
		''' <returns>コンバートデータ</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			' dest is ByRef, so a newly created object is also handed back through the caller's
			' variable.
			If dest Is Nothing Then dest = New v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			With dest

			End With

			Return dest
		End Function
	End Class
End Namespace
