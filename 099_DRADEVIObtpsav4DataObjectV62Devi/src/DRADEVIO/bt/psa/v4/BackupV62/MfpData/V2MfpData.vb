' Pairs a device with its device-management backup info as the integrated payload of MfpInfo.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace Global.DRADEVIO.bt.psa.v4.BackupV62.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
