' Produces the V63 device-management backup object. A Nothing dest is replaced by a new object,
' which is written back through the ByRef parameter and returned. No field of source is read.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement
Imports V63 = DRADEVIO.bt.psa.v4

Namespace V31toV63.DeviceManagement
	''' <summary>
	''' デバイス管理機能クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo
#Region "Method"

		''' <summary>
		''' デバイス管理機能設定を変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As CBackupDeviceManagementInfo, ByRef dest As V63.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V63.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			If dest Is Nothing Then
				dest = New V63.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If

			With dest

			End With

			Return dest

		End Function

#End Region

	End Class
End Namespace
