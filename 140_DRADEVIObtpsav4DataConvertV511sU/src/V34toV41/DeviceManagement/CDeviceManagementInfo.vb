' Converts backup device management information from its V34 backup structure to the V41 one.
' Source and dest are forwarded to the V41 CDeviceManagementInfo converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Namespace V34toV41.DeviceManagement


	''' <summary>
	''' CDeviceManagementInfo データ構造変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CDeviceManagementInfo

		#Region "Function"
		#Region "ConvertItem"
		''' <summary>
		''' [機能説明]  Axis5000CB3 データ構造からAxis5000CB3UNI データ構造へ変換する
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>[備考]
		'''</remarks>
		'''----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
																			 ByRef dest As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
																			 ) As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			' dest is passed ByRef, so an instance created by the delegate reaches the caller as
			' well as the return value.
			Return DataConvertV41.UnityToUnity.V34toV41.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
		End Function
		#End Region
		#End Region

	End Class
End Namespace
