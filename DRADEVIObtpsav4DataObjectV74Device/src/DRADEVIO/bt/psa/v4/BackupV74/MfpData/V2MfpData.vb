' Two public fields hold a CDevice next to its backup device-management info; the class has no
' behavior of its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace Global.DRADEVIO.bt.psa.v4.BackupV74.MfpData
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace
