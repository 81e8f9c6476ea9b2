' Plain holder pairing a device with its management info; MfpInfo fills both with copies.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace Global.DRADEVIO.bt.psa.v4.BackupV34.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
