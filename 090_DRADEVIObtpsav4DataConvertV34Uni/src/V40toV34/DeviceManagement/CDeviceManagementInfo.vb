' Produces a V34 device-management backup object from a V40 one; ConvertItem allocates dest when
' the caller passes Nothing and returns it without reading source.
Namespace V40toV34.DeviceManagement

    Public Class CDeviceManagementInfo

#Region "Public Function"

        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Because dest is ByRef, the caller's variable also receives the newly created object.
            If dest Is Nothing Then dest = New BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
