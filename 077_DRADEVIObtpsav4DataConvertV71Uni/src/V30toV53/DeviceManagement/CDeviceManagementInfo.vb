' Supplies the newer-format device-management backup object for a conversion, creating one when
' the caller passes none.
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement

Namespace V30toV53.DeviceManagement
	''' <summary>データ変換クラス(デバイスマネジメント)</summary>
	''' <remarks>機能詳細説明</remarks>
	Public Class CDeviceManagementInfo
		''' <summary>変換処理</summary>
		''' <remarks>機能詳細説明</remarks>
		Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo
			' Because dest is ByRef, a newly created instance reaches the caller's variable as
			' well as the return value.
			If dest Is Nothing Then
                dest = New CBackupDeviceManagementInfo()
            End If

            Return dest
		End Function

	End Class
End Namespace
