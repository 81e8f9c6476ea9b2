' Pairs a device object with its device-management info; MfpInfo fills both from Copy calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace Global.DRADEVIO.bt.psa.v4.BackupV40.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
