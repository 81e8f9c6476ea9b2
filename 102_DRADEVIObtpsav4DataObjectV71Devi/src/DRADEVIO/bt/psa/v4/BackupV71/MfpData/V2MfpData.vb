' Pairs a CDevice with its backup device-management info as two public fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace Global.DRADEVIO.bt.psa.v4.BackupV71.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
