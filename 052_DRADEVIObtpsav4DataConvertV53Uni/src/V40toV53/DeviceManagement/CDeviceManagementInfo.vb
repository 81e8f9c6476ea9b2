' Supplies the V4.0 to V5.3 conversion entry point for the backup device-management record. It
' follows the same ConvertItem(source, ByRef dest) pattern as the other converters.
Namespace V40toV53.DeviceManagement

    ''' <summary>
    ''' V40 to V53 変換(DeviceManagementInfo)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo


#Region "DeviceManagementInfo"

        ''' <summary>
        '''　DeviceManagementInfoをV5.3へ変換する
        ''' </summary>
        ''' <param name="source">Backup V4.0のDeviceManagementInfoオブジェクト</param>
        ''' <param name="dest">Backup V5.3のDeviceManagementInfoオブジェクト</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As V4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
                                                     ByRef dest As V4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Because dest is ByRef, an object created here also replaces the caller's Nothing
            ' variable. The same instance is returned, so callers may use either the argument or
            ' the result.
            If dest Is Nothing Then
                dest = New V4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If


            With dest
            End With


            ConvertItem = dest
            Exit Function

        End Function

#End Region

    End Class


End Namespace
