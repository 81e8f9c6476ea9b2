' Bundles a device object with its device management record for one backup entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace Global.DRADEVIO.bt.psa.v4.BackupV401.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
