' Converts device-management backup information from V34 to V55. ConvertItem creates the V55
' object when the caller passes Nothing, stores it back through the ByRef parameter, and returns
' that same object.
Namespace V34toV55.DeviceManagement
	''' <summary>
	''' データ変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo

		''' <summary>
		''' データ変換
		''' </summary>
		''' <param name="source">変換前データ(V34)</param>
		''' <param name="dest">変換後データ(V55)</param>
		''' <returns>変換後データ(V55)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			If dest Is Nothing Then
				dest = New BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If

			With dest

			End With

			Return dest
		End Function
	End Class
End Namespace
