' Converts V31 device management backup info into the V62 form. The method makes sure a V62 object
' exists and returns it without copying any fields from the source.
Namespace V31toV62.DeviceManagement
    ''' <summary>
    ''' CDeviceManagement
    ''' </summary>
    Public Class CDeviceManagementInfo

#Region " Methods "

#Region " ConvertItem "

        ''' <summary>
        ''' DeviceManagementInfo変換
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
        ByRef dest As v4.BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            '初期化
            If dest Is Nothing Then
                ' dest is passed ByRef, so the caller's variable also receives this new object.
                dest = New v4.BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            End If


            With dest


            End With

            ' The same object is both stored in dest and returned.
            Return dest

        End Function

#End Region

#End Region

    End Class

End Namespace
