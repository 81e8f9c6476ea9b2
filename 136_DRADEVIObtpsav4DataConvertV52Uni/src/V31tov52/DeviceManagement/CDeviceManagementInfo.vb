' Produces a v5.2 device management backup record from a v3.1 one. The With block sets no members,
' so the result is either the caller's object unchanged or a newly constructed default, and the
' source is never read.
Imports System.Xml.Serialization

Imports CONV = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V31tov52


Namespace V31tov52.DeviceManagement
	''' <summary>
	''' CDeviceManagementInfo
	''' </summary>
	Public Class CDeviceManagementInfo
		''' <summary>
		''' ConvertItem
		''' </summary>
		''' <param name="source">source</param>
		''' <param name="dest">dest</param>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
																		ByRef dest As DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
																		As DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a Nothing argument is replaced by the new instance in the caller's
            ' variable as well.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

			With dest


			End With

			Return dest
		End Function
	End Class
End Namespace
