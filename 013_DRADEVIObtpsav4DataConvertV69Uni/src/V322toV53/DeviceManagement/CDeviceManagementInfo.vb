' Converts the V322 backup device-management record to V53; ConvertItem only makes sure a target
' object exists, copies no fields, and returns it.
Namespace V322toV53.DeviceManagement

    Public Class CDeviceManagementInfo

        '--------------------------------------------------------------------------------------------
        ''' <summary>
        ''' 変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            ' Because dest is ByRef, a newly created object is also written back to the caller's
            ' variable, not just returned.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest
            End With

            Return dest

        End Function

    End Class

End Namespace
