' Pairs a device's CDevice data with its CBackupDeviceManagementInfo as two public fields.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.BackupOpSpPh10.MfpData.DeviceManagement


Namespace BackupOpSpPh10.MfpData
Public Class V2MfpData


    Public Device As DRADEVIO.bt.psa.v3.DataObjectOpSpPh10.CDevice
    Public DeviceManagementInfo As CBackupDeviceManagementInfo


End Class
End Namespace
