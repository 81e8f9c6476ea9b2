' Produces the V53 device-management backup object for the V322-to-V53 conversion. It returns the
' caller's dest, or a new empty object when dest is Nothing, and reads nothing from source.
Namespace V322toV53.DeviceManagement

  ''' <summary>
  ''' デバイス情報変換クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

      ' dest is ByRef, so a newly created object is also stored in the caller's variable, not only
      ' returned.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
      End If

      Return dest
    End Function

  End Class
End Namespace
