' Prepares the V64 device management backup object from its V40 counterpart.
Namespace V40toV64.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "Convert"

        ''' <summary>
        ''' Convert(Item)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>コレクション以外をまとめたもの</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly created instance is also written back to the caller's
            ' variable. A dest passed in is reused.
            If (dest Is Nothing) Then
                dest = New v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest

            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
