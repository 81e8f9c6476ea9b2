Namespace V32toV53.DeviceManagement
	''' <summary>
	'''デバイス管理情報コンバート処理
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo

		''' <summary>
		'''コンバート処理 
		''' </summary>
		''' <param name="source">コンバート前オブジェクトv32</param>
		''' <param name="dest">コンバート後オブジェクトv53</param>
		''' <returns>
		''' 型：　CBackupDeviceManagementInfo
		''' 規定値：　なし
		''' 意味：　コンバート後オブジェクト
		''' </returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			' Reuses the caller's instance if one is given, otherwise creates one and hands it
			' back through the ByRef dest.
			If dest Is Nothing Then
				dest = New V4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
			End If

			With dest
			End With

			' This is the same object now held in dest.
			Return dest

		End Function


	End Class
End Namespace
