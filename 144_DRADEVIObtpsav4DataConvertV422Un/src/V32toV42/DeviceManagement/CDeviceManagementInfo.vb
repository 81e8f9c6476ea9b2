' ConvertItem copies nothing from source. It returns dest, creating a new empty
' CBackupDeviceManagementInfo when none is passed, and the ByRef dest receives that new object
' too.
Imports DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement

Namespace V32toV42.DeviceManagement

    Public Class CDeviceManagementInfo


        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                            , Optional ByRef dest As CBackupDeviceManagementInfo = Nothing) As CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New CBackupDeviceManagementInfo()
            End If


            Return dest
        End Function


    End Class

End Namespace
