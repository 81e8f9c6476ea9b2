' Pairs one device with its backup management info; MfpInfo holds an instance in
' IntegratedMfpData.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64

Namespace Global.DRADEVIO.bt.psa.v4.BackupV64.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
