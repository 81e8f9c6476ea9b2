' Pairs a device object with its management record as one serializable backup payload.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace Global.DRADEVIO.bt.psa.v4.BackupV345.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
