' Converts the device management part of a backup to the newer model. The conversion only makes
' sure a destination object exists. Nothing is read from the source, so the result carries only
' the values the new object is constructed with.
Imports bt64To32 = DRADEVIO.bt.psa.v3.BackupV32
Imports btV53 = DRADEVIO.bt.psa.v4.BackupV53

Namespace V32toV53.DeviceManagement

    ' ************************************************************************************************
    ''' <summary>
    ''' デバイス管理クラス[CBackupDeviceManagementInfo]
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ************************************************************************************************
    Public Class CDeviceManagementInfo

		' ************************************************************************************************
		''' <summary>
		''' デバイス管理クラスのコンバート
		''' </summary>
		''' <param name="source">コンバート元バックアップデータ</param>
		''' <param name="dest">コンバート先（WizardNoteV12用）データセット</param>
		''' <returns>コンバート先（WizardNoteV12用）データセット</returns>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Public Overloads Shared Function ConvertItem(ByVal source As bt64To32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
													ByRef dest As btV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As btV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

			' Lets callers pass Nothing and use the return value. Because dest is ByRef, the
			' caller's variable also receives the new object.
			If dest Is Nothing Then
				dest = New btV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			End If

			' Returns the same object held in dest, whether it was passed in or created here.
			Return dest

		End Function

	End Class

End Namespace
