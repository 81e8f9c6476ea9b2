' Converts a v3 backup device-management info to the v4 type, filling the dest passed in or a new
' one when dest is Nothing, and returns that same instance.
Imports DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement

Namespace V30toV34.DeviceManagement
    ''' <summary>
    ''' DeviceManagementInfo変換クラス
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' BackupDeviceManagementInfo変換
        ''' </summary>
        ''' <param name="source">Item</param>
        ''' <param name="dest">dest</param>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            ' Because dest is ByRef, the caller's variable receives the new object too.
            If (dest Is Nothing) Then
                dest = New CBackupDeviceManagementInfo
            End If


            With dest

            End With

            Return dest

        End Function

    End Class
End Namespace
