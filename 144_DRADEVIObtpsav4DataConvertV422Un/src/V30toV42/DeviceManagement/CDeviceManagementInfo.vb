' Converts V30 device management backup information into its V42 form through a single ConvertItem
' step.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement

Namespace V30toV42.DeviceManagement
  Public Class CDeviceManagementInfo
    '****************************************************************************
    'デバイス設定情報
    '****************************************************************************
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      ' dest is ByRef, so a fresh default instance created here reaches the caller too. No value
      ' is read from source before dest is returned.
      If (dest Is Nothing) Then
        dest = New DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      End If

      With dest
      End With
      Return (dest)
    End Function
  End Class
End Namespace
