' Pairs a device with its backup management info; MfpInfo serializes it as IntegratedMfpData.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace Global.DRADEVIO.bt.psa.v4.BackupV612.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
