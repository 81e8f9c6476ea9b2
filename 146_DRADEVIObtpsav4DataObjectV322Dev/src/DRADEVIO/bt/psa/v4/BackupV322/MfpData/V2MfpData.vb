' Pairs a device object with its device-management backup info as one serialized unit.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace Global.DRADEVIO.bt.psa.v4.BackupV322.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
