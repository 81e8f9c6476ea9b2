' Produces the V66 device-management backup object from a V322 one. No values are carried over, so
' the result is just the existing or newly created V66 instance.
Namespace V322toV66.DeviceManagement

    ''' <summary>
    ''' cDeviceManagementInfoV66互換オブジェクトConverter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' V66に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       , ByRef dest As BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       ) As BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a Nothing passed in is replaced by a new instance that the
            ' caller's variable also receives.
            If dest Is Nothing Then
                dest = New BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

                ''特に設定する値は無し

            End With

            Return dest

        End Function


    End Class

End Namespace
