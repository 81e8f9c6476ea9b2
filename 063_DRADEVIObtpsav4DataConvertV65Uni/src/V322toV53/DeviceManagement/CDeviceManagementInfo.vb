' Provides the V322-to-V53 conversion entry for backup device-management info. It makes sure a
' destination object exists, creating one when the caller passes Nothing, and returns it.
Namespace V322toV53.DeviceManagement
  ''' <summary>
  ''' DeviceManagementInfo の変換用クラス(DevicaMangement名前空間)
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CDeviceManagementInfo


    Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      ' dest is ByRef, so a newly created object also replaces the caller's Nothing variable.
      If dest Is Nothing Then
        'DeviceManagementInfo
        dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      End If

      'DeviceManagementInfo
      With dest
      End With

      Return dest
    End Function
  End Class

End Namespace
