' Pairs a device object with its backup management info so both serialize together.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace Global.DRADEVIO.bt.psa.v4.BackupV422.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
