' Root object of a backup file: one header plus a list of device entries.
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s
Public Class CCommonBackupContainer
    Public FileHeader As New CBackupHeader
    Public MfpDataList As New MfpData.MfpInfoList
End Class
End Namespace
