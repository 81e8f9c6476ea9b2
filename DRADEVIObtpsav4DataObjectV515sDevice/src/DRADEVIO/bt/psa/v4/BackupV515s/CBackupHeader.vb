' Header at the top of every backup container, holding the format version, backup and function
' type, model name, user, date and SysObjectID as public serialized fields.
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s
Public Class CBackupHeader
    Public FileFormatVersion As String = CBackupConst.FILE_FORMAT_VERSION_V2
    Public BackupType As CBackupConst.EBackupType = CBackupConst.EBackupType.SystemBackup
    Public ProjectDeviceName As String = ""
    Public BackupDate As Date
    Public BackupUser As String
    Public FunctionType As CBackupConst.EFunctionType = CBackupConst.EFunctionType.Backup
    Public SysObjectID As String


End Class
End Namespace
