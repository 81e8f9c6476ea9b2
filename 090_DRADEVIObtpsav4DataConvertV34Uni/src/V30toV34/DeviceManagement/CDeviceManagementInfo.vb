' Supplies the device management step of the V30 to V34 backup conversion: it only makes sure a
' V34 destination exists and returns it, and nothing is read from source.
Namespace V30toV34.DeviceManagement
    '
    Public Class CDeviceManagementInfo
        '/********************************************************************************************/
        '/*  @fn - ConvertItem
        '/*  @description - convert to v34
        '/*  @param - source, dest (CBackupDeviceManagementInfo)
        '/*  @return - 
        '/*  @note - 
        '/********************************************************************************************/
        '
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created object also reaches the caller's variable.
            If dest Is Nothing Then dest = New bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest
                '
            End With

            ConvertItem = dest
            '
        End Function

    End Class

End Namespace
