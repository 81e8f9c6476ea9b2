' Provides the v3.1 to v5.2.1 conversion step for device-management backup data. ConvertItem
' returns the given destination, or a new one when Nothing is passed, without copying any source
' fields.
Imports K2Calc = DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo
Imports K1Calc = DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo

Namespace V31toV521.DeviceManagement
  Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As K1Calc, ByRef dest As K2Calc) As K2Calc

      If dest Is Nothing Then
        dest = New K2Calc
      End If

      With dest
      End With

      Return dest
    End Function

  End Class
End Namespace
