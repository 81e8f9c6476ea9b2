' Ensures a V53 device-management backup object exists and hands it back. Because dest is ByRef, a
' Nothing argument leaves the caller's variable holding the new object, and nothing is read from
' source.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V34toV53.DeviceManagement
	''' <summary>
	''' Convert CDeviceManagementInfo().
	''' </summary>
	''' <remarks>
	''' </remarks>
  Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                       As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

      If (dest Is Nothing) Then
        dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
      End If

      With dest
      End With

      Return dest
    End Function

  End Class
End Namespace
