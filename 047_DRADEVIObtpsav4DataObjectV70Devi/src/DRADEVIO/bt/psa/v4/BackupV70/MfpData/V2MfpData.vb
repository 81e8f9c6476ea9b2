' Pairs a device object with its backup management info as two public fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace Global.DRADEVIO.bt.psa.v4.BackupV70.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
