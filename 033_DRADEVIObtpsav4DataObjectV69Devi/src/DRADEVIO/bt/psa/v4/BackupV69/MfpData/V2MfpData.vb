' Pairs a device object with its backup device-management info as two public fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace Global.DRADEVIO.bt.psa.v4.BackupV69.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
