' Supplies the V72 backup device-management object for the caller. If the ByRef dest is Nothing,
' it creates a new instance, stores it in the caller's variable and returns it. Otherwise it
' returns the same dest.
Imports V322 = DRADEVIO.bt.psa.v4.BackupV322
Imports V72 = DRADEVIO.bt.psa.v4.BackupV72

Namespace V322toV72.DeviceManagement
	''' <summary>
	''' DeviceManagementInfo関連（変換関数格納クラス）
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo

		''' <summary>
		''' DeviceManagementInfoをコンバート
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As V322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V72.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V72.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			If dest Is Nothing Then
				dest = New V72.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If

			Return dest

		End Function

	End Class

End Namespace
