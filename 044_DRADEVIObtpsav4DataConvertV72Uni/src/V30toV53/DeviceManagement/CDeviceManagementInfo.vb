' Produces the v5.3 backup device-management object for the conversion; it reads nothing from the
' v3 source and copies no fields.
Namespace V30toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換先データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            'データオブジェクト(v5.3)のインスタンスを生成
            If (dest Is Nothing) Then
                ' A new object is made only when the caller passes Nothing. Because dest is ByRef,
                ' the caller's variable receives it too; an existing dest is returned untouched.
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            Return dest
        End Function


    End Class
End Namespace
