' Converts device-management info by creating the V5.3 object when dest is Nothing and returning
' it. No field is copied from source.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV53.DeviceManagement

	''' <summary>
	''' デバイス固有動作設定情報の変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo

		''' <summary>
		''' デバイスの管理者情報変換関数
		''' </summary>
		''' <param name="source">変換前デバイス固有動作設定情報クラス</param>
		''' <param name="dest">変換後デバイス固有動作設定情報クラス</param>
		''' <returns>変換後デバイス固有動作設定情報クラス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            '変換後クラスがNothingだったらインスタンス生成
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable also ends up referring to the new
                ' instance that is returned.
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With

            Return dest
		End Function

    End Class

End Namespace
