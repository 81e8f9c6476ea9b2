' Header record written at the start of every backup container. Its public fields are serialized
' as they are, and makeHeader overwrites the type, function, device name, object ID and user.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Namespace Global.DRADEVIO.bt.psa.v4.BackupV54
Public Class CBackupHeader

    Public FileFormatVersion As String = CBackupConst.FILE_FORMAT_VERSION_V2
    Public BackupType As CBackupConst.EBackupType = CBackupConst.EBackupType.SystemBackup
    Public ProjectDeviceName As String = ""
    Public BackupDate As DateTime
    Public BackupUser As String
    Public FunctionType As CBackupConst.EFunctionType = CBackupConst.EFunctionType.Backup
    Public SysObjectID As String
End Class
End Namespace
