' Declares three enumerations for the device-management data; CLoadConfig keeps an EFunction and
' an ELoadOption per entry, and CLoadConfigCollection finds entries by EFunction.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
Public Class CEnumDefine
  ''' <summary>
  ''' Members take implicit values from zero in listed order, so BasicInfo is 0 and BulkConfigFile
  ''' is 15.
  ''' </summary>
  Public Enum EFunction
    BasicInfo
    Administrator
    Authentication
    Address
    Box
    HddBackup
    FontDownload
    ChangePassword
    ChangeDateTime
    ClearNetworkSetting
    BulkCopy
    AddressBulkMaintenance
    UserBulkMaintenance
    TrackBulkMaintenance
    RootCertificateBulkMaintenance
    BulkConfigFile
  End Enum
  Public Enum EFunctionState
    Enable '有効
    NotSupport '未サポート
    NoPermission '権限なし
  End Enum
  Public Enum ELoadOption
    FromDevice
    FromFile
  End Enum

End Class
End Namespace
