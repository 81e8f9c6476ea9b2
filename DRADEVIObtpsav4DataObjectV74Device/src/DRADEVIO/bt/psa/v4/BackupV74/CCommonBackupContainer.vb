' Holds the top-level backup record: a header with format version, backup type, function type and
' device identity, plus the list of per-device data entries. Header fields without initializers
' (BackupDate, BackupUser, SysObjectID) keep their type defaults until a caller fills them.
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV74

Public Class CBackupHeader
    Public FileFormatVersion As String = CBackupConst.FILE_FORMAT_VERSION_V2
    Public BackupType As CBackupConst.EBackupType = CBackupConst.EBackupType.SystemBackup
    Public ProjectDeviceName As String = ""
    Public BackupDate As Date
    Public BackupUser As String
    Public FunctionType As CBackupConst.EFunctionType = CBackupConst.EFunctionType.Backup
    Public SysObjectID As String


End Class

Public Class CCommonBackupContainer
    Public FileHeader As New CBackupHeader
    Public MfpDataList As New MfpData.MfpInfoList
End Class
End Namespace
