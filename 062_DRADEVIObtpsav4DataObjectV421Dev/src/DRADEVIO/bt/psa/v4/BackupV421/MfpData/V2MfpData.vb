' Pairs one device with its management info as public fields; both are Nothing until set.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace Global.DRADEVIO.bt.psa.v4.BackupV421.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
