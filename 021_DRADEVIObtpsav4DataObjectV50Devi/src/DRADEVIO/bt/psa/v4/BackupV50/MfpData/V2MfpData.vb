' Bundles a device object with its backup management info; MfpInfo fills both from copies.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace Global.DRADEVIO.bt.psa.v4.BackupV50.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
