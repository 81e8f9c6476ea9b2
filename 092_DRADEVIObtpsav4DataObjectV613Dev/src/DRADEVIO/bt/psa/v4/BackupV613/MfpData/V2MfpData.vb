' Pairs a device object with its management info as the integrated payload of an MfpInfo.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace Global.DRADEVIO.bt.psa.v4.BackupV613.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
