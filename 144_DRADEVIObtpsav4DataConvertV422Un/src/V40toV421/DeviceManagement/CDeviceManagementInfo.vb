' Converts V40 backup device-management info to V421 by making sure a destination exists: a
' Nothing dest is replaced with a new instance. No fields are copied, so callers get back either
' their own object unchanged or a newly constructed one.
Namespace V40toV421.DeviceManagement


    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As bt.psa.v4.BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                         ) As bt.psa.v4.BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New bt.psa.v4.BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            Return dest
        End Function

    End Class

End Namespace
