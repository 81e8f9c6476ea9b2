' Returns the V6.13 device management backup object passed in dest, creating an empty one when
' dest is Nothing. No field of source is read, so the result holds only defaults or whatever dest
' already carried.
Imports DRADEVIO.bt.psa.v4.BackupV613.MfpData.DeviceManagement

Namespace V34toV613.DeviceManagement
	''' <summary>
	''' デバイス管理情報クラス
	''' </summary>
	Public Class CDeviceManagementInfo

#Region "公開メソッド"

		''' <summary>
		''' データバックアップ情報を-V6.13に変換する
		''' </summary>
		''' <param name="source">入力-V3.4のデータバックアップ情報</param>
		''' <param name="dest">出力(-V6.13)</param>
		Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			If dest Is Nothing Then
				dest = New BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If


			Return dest

		End Function

#End Region

	End Class
End Namespace
