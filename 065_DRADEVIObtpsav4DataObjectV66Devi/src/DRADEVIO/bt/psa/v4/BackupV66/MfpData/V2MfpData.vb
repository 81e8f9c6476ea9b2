' Holds one device object together with the backup device-management information for it, as two
' public fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace Global.DRADEVIO.bt.psa.v4.BackupV66.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
