' Holds the device object and its management info together as one serializable unit.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV611

Namespace Global.DRADEVIO.bt.psa.v4.BackupV611.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
