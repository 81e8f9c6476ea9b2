' Converts V40 backup device management info into the V53 backup type; the conversion only makes
' sure a destination object exists and returns it.
Imports System
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement

Namespace V40toV53.DeviceManagement


    Public Class CDeviceManagementInfo

        ''' -------------------------------------------------------------
        ''' <summary>
        '''     Convert CDeviceManagementInfo
        ''' </summary>
        ''' -------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                                        , ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                                        ) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created object is also written back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If


            '------------------------------------------
            'Local変換
            '------------------------------------------
            With dest
            End With
            ' No source field is read, so dest comes back exactly as it was passed in or as
            ' freshly constructed.
            Return dest
        End Function

    End Class

End Namespace
