' Supplies the V53 backup device-management info object during V30-to-V53 conversion, creating it
' when the caller passes none.
Imports DRADEVIO.bt.psa.v3
Namespace V30toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                        ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            '未設定オブジェクトを設定
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also receives the new object, and
                ' the return value is that same reference.
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function
    End Class
End Namespace
