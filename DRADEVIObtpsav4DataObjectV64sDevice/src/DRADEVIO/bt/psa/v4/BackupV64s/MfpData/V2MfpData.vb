' Groups a CDevice with its backup management info as two public fields, nested inside MfpInfo.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV64s.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
