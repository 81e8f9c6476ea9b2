' Groups one CDevice with its backup management info as public fields. MfpInfo stores it as
' IntegratedMfpData.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace Global.DRADEVIO.bt.psa.v4.BackupV42.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
