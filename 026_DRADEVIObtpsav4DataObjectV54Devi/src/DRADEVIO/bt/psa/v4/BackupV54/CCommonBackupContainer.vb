' Root object of a backup file: one header plus the list of MfpInfo entries that the factory
' methods fill.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Namespace Global.DRADEVIO.bt.psa.v4.BackupV54
Public Class CCommonBackupContainer

    Public FileHeader As New CBackupHeader
    Public MfpDataList As New MfpData.MfpInfoList

End Class
End Namespace
