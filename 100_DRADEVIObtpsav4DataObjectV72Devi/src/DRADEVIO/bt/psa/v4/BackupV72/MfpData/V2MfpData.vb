' Pairs a CDevice with its management info; MfpInfo's constructor fills both fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace Global.DRADEVIO.bt.psa.v4.BackupV72.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
