Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV40
''' <summary>
''' Both members are created with the object, so neither is Nothing after construction.
''' </summary>
Public Class CCommonBackupContainer
    Public FileHeader As New CBackupHeader
    Public MfpDataList As New MfpData.MfpInfoList

    ''' <summary>
    ''' Lets go of the header and the device data once the container has been saved.
    ''' </summary>
    Public Sub Dispose()
        FileHeader = Nothing
        MfpDataList = Nothing
    End Sub
End Class
End Namespace
