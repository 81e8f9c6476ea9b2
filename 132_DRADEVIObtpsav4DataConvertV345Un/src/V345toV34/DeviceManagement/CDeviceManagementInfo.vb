' Supplies a V3.4 device management backup object in the ConvertItem style of the other
' converters. The ByRef dest is created when it is Nothing, so afterwards the caller's variable
' and the return value refer to the same object.
Namespace V345toV34.DeviceManagement
	Public Class CDeviceManagementInfo

		''' <summary>
		''' 機能制限（メニュー制限）情報のコピー
		''' </summary>
		''' <param name="source">コピー元となるBackupV40のデータ（デバイスマネージメント情報）</param>
		''' <param name="dest">コピー先となるBackupV34のデータ（デバイスマネージメント情報）</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		''' <history>	2012/xx/xx	Create
		''' </history>
		Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
			As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			If dest Is Nothing Then
				dest = New BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If

			With dest
			End With

			Return dest

		End Function

	End Class
End Namespace
